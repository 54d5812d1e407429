using System.Drawing;

namespace Welmero.Components
{
    /// <summary>A chosen city's name; the weather controls raise it as CitySave so the program keeps it.</summary>
    public delegate void CitySaveHandler(string city);

    /// <summary>One day of a weather forecast as the weather controls show it.</summary>
    public class tbWeatherData
    {
        public tbWeatherData(string city, int lowTemperature, int highTemperature, string weatherText, string description, int dayIndex, Weather airValue, string weatherName, Image image)
            : this(city, lowTemperature, highTemperature, weatherText, description, dayIndex, airValue, image, image)
        {
            WeatherName = weatherName;
        }

        public tbWeatherData(string city, int lowTemperature, int highTemperature, string weatherText, string description, int dayIndex, Weather airValue, Image image, Image smallImage)
        {
            City = city;
            LowTemperature = lowTemperature;
            HighTemperature = highTemperature;
            WeatherText = weatherText;
            Description = description;
            DayIndex = dayIndex;
            AirValue = airValue;
            WeatherName = weatherText;
            Image = image;
            SmallImage = smallImage;
        }

        public string City { get; private set; }

        public int LowTemperature { get; private set; }

        public int HighTemperature { get; private set; }

        /// <summary>The forecast's weather words as the service gave them.</summary>
        public string WeatherText { get; private set; }

        public string Description { get; private set; }

        public int DayIndex { get; private set; }

        public Weather AirValue { get; private set; }

        public string WeatherName { get; private set; }

        public Image Image { get; private set; }

        public Image SmallImage { get; private set; }
    }
}
