namespace Welmero.Components
{
    /// <summary>
    /// The kinds of weather the weather controls tell apart, in the order of their icons
    /// (GetWeatherIcon: 1 sun ... 33 unknown).
    /// </summary>
    public enum Weather
    {
        sun = 1,
        cloud,
        shade,
        shower,
        thundershower,
        thundershowerAndHail,
        rainAndSnow,
        rain_light,
        rain_middle,
        rain_heavy,
        rain_storm,
        rain_stormheavy,
        rain_stormheavyMuch,
        snow_shower,
        snow_light,
        snow_middle,
        snow_heavy,
        snow_storm,
        fog,
        rain_ice,
        sand,
        rain_light2middle,
        rain_middle2heavy,
        rain_heavy2storm,
        rain_storm2stormHeavy,
        rain_stormHeavy2Much,
        snow_light2middle,
        snow_middle2heavy,
        snow_heavy2storm,
        dust_light,
        dust_middle,
        dust_heavy,
        unknow,
    }
}
