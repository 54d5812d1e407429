using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>The weather controls' pop-up with the forecast of the days loaded, one line a day.</summary>
    public class tbWeatherDetailForm : Form
    {
        private List<tbWeatherData> days = new List<tbWeatherData>();

        public tbWeatherDetailForm()
        {
            FormBorderStyle = FormBorderStyle.None;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.Manual;
            BackColor = Color.White;
            ClientSize = new Size(220, 72);
            MouseLeave += (s, e) => Hide();
        }

        public void LoadData(ref List<tbWeatherData> items)
        {
            days = new List<tbWeatherData>(items);
            ClientSize = new Size(220, System.Math.Max(24, days.Count * 24));
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            for (int i = 0; i < days.Count; i++)
            {
                tbWeatherData day = days[i];
                int top = i * 24;
                if (day.SmallImage != null)
                {
                    e.Graphics.DrawImage(day.SmallImage, new Rectangle(4, top + 4, 16, 16));
                }
                string text = string.Format("{0}  {1}  {2}～{3}℃", day.City, day.WeatherText, day.LowTemperature, day.HighTemperature);
                TextRenderer.DrawText(e.Graphics, text, Font, new Point(24, top + 5), Color.Black);
            }
        }
    }
}
