using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using System.Web;
using System.Windows.Forms;
using System.Xml;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>
    /// The drawn weather widget: the weather icon, today's temperature and weather, the city
    /// (a link that opens the city picker) and the date. Its forecast comes from the weather
    /// services (LoadWeatherData / LoadWeather); a city found by the machine's address or picked
    /// by the user is raised as CitySave.
    /// </summary>
    public partial class tbWeatherControl : Control
    {
        private const int IconSize = 48;

        /// <summary>The forecast's days, today first.</summary>
        private List<tbWeatherData> weatherItems = new List<tbWeatherData>();

        /// <summary>The cities shown before, the latest last.</summary>
        private List<string> shownCities = new List<string>();

        private tbWeatherDetailForm detailForm;
        private tbSelectOtherForm selectCityForm;
        private Thread loadThread;

        private bool isLoaded;
        private bool isBusy;
        private bool hasCachedData;
        private bool hasDetailLoaded;
        private bool isInitialized;
        private bool needsRedraw = true;

        /// <summary>What the city place shows when no city was found.</summary>
        private string queryTemplate = "";
        private string defaultAddress = "";

        private Weather weatherValue = Weather.unknow;
        private int temperature;
        private string address = "";
        private Font addressFont;
        private Point selectCityFormOffset = new Point(0, 4);

        private Rectangle iconRect;
        private Rectangle temperatureRect;
        private Rectangle addressRect;
        private Rectangle dateRect;

        private delegate void LoadedCallback();

        public event CitySaveHandler CitySave;

        public tbWeatherControl()
        {
            ApplyControlStyle(this, ControlStyles.SupportsTransparentBackColor | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.ResizeRedraw, true);
            SetDoubleBufferEnabled(this, true);
            ApplyBackColor(this, GetTransparentColor());
            ForeColor = GetWhiteColor();
            addressFont = new Font(Font, FontStyle.Underline);
            SetControlSize(this, new Size(220, 64));
            detailForm = new tbWeatherDetailForm();
        }

        public Weather tbWeatherValue
        {
            get { return weatherValue; }
            set
            {
                weatherValue = value;
                needsRedraw = true;
                Invalidate();
            }
        }

        /// <summary>Today's temperature (the range's low).</summary>
        public int tbTemperature
        {
            get { return temperature; }
            set
            {
                temperature = value;
                Invalidate();
            }
        }

        /// <summary>The city shown; it is also the place shown before a forecast is loaded.</summary>
        public string tbAddress
        {
            get { return address; }
            set
            {
                address = value ?? "";
                if (!isLoaded)
                {
                    defaultAddress = address;
                }
                RecalculateLayout();
                Invalidate();
            }
        }

        public Font tbAddressFont
        {
            get { return addressFont; }
            set
            {
                addressFont = value ?? new Font(Font, FontStyle.Underline);
                RecalculateLayout();
                Invalidate();
            }
        }

        /// <summary>Today as the widget writes it: date and day of the week.</summary>
        public string tbDateString
        {
            get
            {
                DateTime now = GetCurrentTime();
                return string.Format("{0:M}  {1}", now, GetLocalizedDayName(GetCurrentDateTimeFormat(), now.DayOfWeek));
            }
        }

        /// <summary>Where the city picker opens, from the city's bottom left.</summary>
        public Point tbSelectCityFormOffset
        {
            get { return selectCityFormOffset; }
            set { selectCityFormOffset = value; }
        }

        /// <summary>Reads the city's forecast in the background and shows it.</summary>
        public void LoadWeatherByCityName(string city)
        {
            StartLoading(city ?? "");
        }

        private void StartLoading(string city)
        {
            if (loadThread != null && IsThreadAlive(loadThread))
            {
                return;
            }
            isBusy = true;
            loadThread = new Thread(new ParameterizedThreadStart(LoadWeatherData));
            loadThread.IsBackground = true;
            StartThread(loadThread, city);
        }

        /// <summary>Reads the forecast of the city shown again.</summary>
        private void RefreshWeather()
        {
            StartLoading(address);
        }

        /// <summary>A city was picked: it is kept and its forecast read.</summary>
        private void ChangeCity(string city)
        {
            if (string.IsNullOrEmpty(city))
            {
                return;
            }
            CitySaveHandler handler = CitySave;
            if (handler != null)
            {
                InvokeCitySave(handler, city);
            }
            StartLoading(city);
        }

        private void ShowSelectCityForm()
        {
            if (selectCityForm == null || selectCityForm.IsDisposed)
            {
                selectCityForm = new tbSelectOtherForm();
                selectCityForm.SelectCityEventHandler += OnCitySelected;
            }
            Point offset = tbSelectCityFormOffset;
            Point location = ConvertPointToScreen(this, new Point(addressRect.Left + offset.X, addressRect.Bottom + offset.Y));
            Rectangle screen = GetScreenWorkingArea(GetComputerScreen(new Microsoft.VisualBasic.Devices.Computer()));
            location.X = Math.Min(location.X, screen.Right - GetControlWidth(selectCityForm));
            SetFormLocation(selectCityForm, location);
            ShowControl(selectCityForm);
        }

        private void OnCitySelected(object sender, EventArgs e)
        {
            if (GetDialogResult(sender) == DialogResult.OK)
            {
                BeginInvokeDelegate(this, new Action<string>(ChangeCity), new object[] { GetSelectedCity(sender) });
            }
        }

        /// <summary>The city of the forecast: the one whose weather was found.</summary>
        private string GetCityText()
        {
            return isLoaded && weatherItems.Count > 0 && weatherItems[0].City.Length > 0 ? weatherItems[0].City : address;
        }

        /// <summary>The key the city is kept under.</summary>
        private string GetCityKey()
        {
            return GetCityText().Trim();
        }

        private Image GetWeatherImage()
        {
            return GetWeatherIcon(weatherValue);
        }

        /// <summary>The name of a kind of weather as the widget writes it.</summary>
        private object FilterWeather(Weather weather)
        {
            return _GetWeatherString(weather);
        }

        private bool HitTestItem(Rectangle rect, Point point)
        {
            return rect.Contains(point);
        }

        /// <summary>Places the icon, the temperature, the city and the date in the widget.</summary>
        private void RecalculateLayout()
        {
            Rectangle bounds = GetClientBounds(this);
            Padding padding = GetPaddingValue(this);
            int left = bounds.Left + padding.Left;
            int top = bounds.Top + padding.Top;
            iconRect = new Rectangle(left, top, Math.Min(IconSize, bounds.Height), Math.Min(IconSize, bounds.Height));
            int textLeft = iconRect.Right + 4;
            int lineHeight = GetFontHeight(Font);
            temperatureRect = new Rectangle(textLeft, top, Math.Max(0, bounds.Right - textLeft), lineHeight);
            Size addressSize = TextRenderer.MeasureText(address.Length > 0 ? address : " ", addressFont);
            addressRect = new Rectangle(textLeft, temperatureRect.Bottom + 2, addressSize.Width, addressSize.Height);
            dateRect = new Rectangle(textLeft, addressRect.Bottom + 2, Math.Max(0, bounds.Right - textLeft), lineHeight);
            needsRedraw = true;
        }

        private void ResetLayout()
        {
            RecalculateLayout();
            Invalidate();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            ResetLayoutState(this);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (needsRedraw)
            {
                RecalculateLayout();
                needsRedraw = false;
            }
            Graphics g = (Graphics)GetPaintGraphics(e);
            ApplySmoothingMode(g, SmoothingMode.AntiAlias);
            PaintWeatherPanel(this, g);
            PaintTemperatureText(this, g);
        }

        /// <summary>The icon, the city and the date.</summary>
        private void DrawWeatherPanel(Graphics g)
        {
            Image icon = (Image)LoadWeatherIcon(this);
            if (icon != null)
            {
                DrawImageInRect(g, icon, ComputeDrawRectangle(iconRect, icon, ImageSizeMode.Zoom), ComputeImageRectangle(iconRect, icon, ImageSizeMode.Zoom), GraphicsUnit.Pixel);
            }
            PaintShadowText(g, ConvertToPointF(addressRect.Location), BuildCityLabel(this), ContentAlignment.TopLeft, addressFont, ForeColor, true, Color.FromArgb(22, 74, 160), new PointF(1, 1));
            PaintShadowText(g, ConvertToPointF(dateRect.Location), GetDateText(this), ContentAlignment.TopLeft, Font, ForeColor, true, Color.FromArgb(22, 74, 160), new PointF(1, 1));
        }

        /// <summary>Today's temperature range and weather, outlined.</summary>
        private void DrawTemperature(Graphics g)
        {
            string text;
            if (weatherItems.Count > 0)
            {
                tbWeatherData today = weatherItems[0];
                text = string.Format("{0}～{1}℃ {2}", today.LowTemperature, today.HighTemperature, today.WeatherText);
            }
            else
            {
                text = (string)ApplyWeatherFilter(this, weatherValue);
            }
            PaintOutlinedText(g, ConvertToPointF(temperatureRect.Location), text, ContentAlignment.TopLeft, Font, ForeColor, Color.FromArgb(22, 74, 160), 2f, 1f, false, Color.Empty, PointF.Empty);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (ToBooleanValue(FindItemAtPoint(this, addressRect, e.Location)))
            {
                OpenSelectCityForm(this);
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            bool overCity = ToBooleanValue(FindItemAtPoint(this, addressRect, e.Location));
            SetControlCursor(this, overCity ? Cursors.Hand : Cursors.Default);
            if (!overCity && hasDetailLoaded && detailForm != null && !IsControlVisible(detailForm))
            {
                Point location = ConvertPointToScreen(this, new Point(0, 0));
                SetFormLocation(detailForm, new Point(location.X, location.Y - detailForm.Height));
                ShowControl(detailForm);
            }
        }

        /// <summary>Shows a day of the forecast on the widget.</summary>
        private void _SetStatus(tbWeatherData item)
        {
            SetTemperature(this, GetLowTemperature(item));
            SetWeatherValue(this, GetAirValue(item));
            SetAddress(this, item.City);
        }

        private void ShowStatus(tbWeatherData item)
        {
            _SetStatus(item);
        }

        /// <summary>Marks the city as the one shown and keeps it in the list of cities shown.</summary>
        private void _UpdateCity(string city)
        {
            if (city.Length == 0)
            {
                return;
            }
            shownCities.Remove(city);
            shownCities.Add(city);
            queryTemplate = city;
        }

        private static void UpdateCity(object control, string city)
        {
            ((tbWeatherControl)control)._UpdateCity(city);
        }

        /// <summary>The kind of weather the forecast's words name; the first kind named when they name a change (晴转多云).</summary>
        private Weather _ParseWeather(string text)
        {
            string first = (text ?? "").Split(new[] { "转", "↓" }, StringSplitOptions.RemoveEmptyEntries).Length > 0 ? text.Split(new[] { "转", "↓" }, StringSplitOptions.RemoveEmptyEntries)[0].Trim() : "";
            string[][] names =
            {
                new[] { "晴" }, new[] { "多云" }, new[] { "阴" }, new[] { "阵雨" }, new[] { "雷阵雨" }, new[] { "雷阵雨伴有冰雹" },
                new[] { "雨夹雪" }, new[] { "小雨" }, new[] { "中雨" }, new[] { "大雨" }, new[] { "暴雨" }, new[] { "大暴雨" },
                new[] { "特大暴雨" }, new[] { "阵雪" }, new[] { "小雪" }, new[] { "中雪" }, new[] { "大雪" }, new[] { "暴雪" },
                new[] { "雾" }, new[] { "冻雨" }, new[] { "沙尘暴" }, new[] { "小到中雨" }, new[] { "中到大雨" }, new[] { "大到暴雨" },
                new[] { "暴雨到大暴雨" }, new[] { "大暴雨到特大暴雨" }, new[] { "小到中雪" }, new[] { "中到大雪" }, new[] { "大到暴雪" },
                new[] { "浮尘" }, new[] { "扬沙" }, new[] { "强沙尘暴" },
            };
            for (int i = 0; i < names.Length; i++)
            {
                if (Array.IndexOf(names[i], first) >= 0)
                {
                    return (Weather)(i + 1);
                }
            }
            return Weather.unknow;
        }

        private Weather ParseWeather(string text)
        {
            return _ParseWeather(text);
        }

        private string _GetWeatherString(Weather weather)
        {
            return weather.ToString();
        }

        private Image _GetWeatherImage(Weather weather)
        {
            return GetWeatherIcon(weather);
        }

        private static object GetWeatherImageOf(object control, Weather weather)
        {
            return ((tbWeatherControl)control)._GetWeatherImage(weather);
        }

        private bool IsDayTime
        {
            get { return IsDaytime(); }
        }

        private static bool IsDayTimeOf(object control)
        {
            return ((tbWeatherControl)control).IsDayTime;
        }

        private Image GetSleetImage()
        {
            return Welmero.Components.My.Resources.Resources.w_rain_ice;
        }

        private Image GetSleetSmallImage()
        {
            return Welmero.Components.My.Resources.Resources.w_rain_ice_s;
        }

        /// <summary>A page of the weather service in the given encoding; empty when it can't be had.</summary>
        private string _GetUrlPage(string url, Encoding encoding)
        {
            try
            {
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(url);
                request.Timeout = 15000;
                using (WebResponse response = request.GetResponse())
                using (StreamReader reader = new StreamReader(response.GetResponseStream(), encoding))
                {
                    return reader.ReadToEnd();
                }
            }
            catch (WebException)
            {
                return "";
            }
            catch (IOException)
            {
                return "";
            }
        }

        private string GetHtml(string url, Encoding encoding)
        {
            return _GetUrlPage(url, encoding);
        }

        private string GetUrlPage(string url, Encoding encoding)
        {
            return _GetUrlPage(url, encoding);
        }

        /// <summary>The weather service's code of a city (its city search), empty when it knows none.</summary>
        private string _GetUrlPage(string city)
        {
            if (city.Length == 0)
            {
                return "";
            }
            string page = _GetUrlPage(WebUrl.ServerHost + "/weather/cities?q=" + HttpUtility.UrlEncode(city, Encoding.UTF8), Encoding.UTF8);
            foreach (string line in page.Split('\n'))
            {
                string[] fields = line.Trim().Split('|');
                if (fields.Length >= 2 && (fields[1] == city || fields[0] == city))
                {
                    return fields[0];
                }
            }
            return "";
        }

        private string GetCityCode(string city)
        {
            return _GetUrlPage(city);
        }

        /// <summary>The city of this machine, by the address lookup of the weather service; empty when unknown.</summary>
        private string _GetCityCode()
        {
            string page = _GetUrlPage(WebUrl.UrlGetAddressFromQQAddress, Encoding.GetEncoding("GB2312"));
            int start = page.IndexOf('(');
            int end = page.LastIndexOf(')');
            if (start < 0 || end <= start)
            {
                return "";
            }
            string[] fields = page.Substring(start + 1, end - start - 1).Split(',');
            return fields.Length >= 4 ? fields[3].Trim().Trim('"') : "";
        }

        private object GetDefaultCity()
        {
            return _GetCityCode();
        }

        private static string GetNodeText(XmlNode node)
        {
            return node == null ? "" : node.InnerText;
        }

        private static object UrlEncodeText(object text, object encoding)
        {
            return HttpUtility.UrlEncode((string)text, (Encoding)encoding);
        }

        private static object UrlEncodeText(object text)
        {
            return HttpUtility.UrlEncode((string)text);
        }

        private static object MatchStrings(object control, object html, object patterns, object groupNames)
        {
            return ((tbWeatherControl)control).GetMatchStrings((string)html, (string[])patterns, (string[])groupNames);
        }

        private static object HtmlDecodeText(object text)
        {
            return HttpUtility.HtmlDecode((string)text);
        }

        /// <summary>Where text of that font goes in the rectangle for the alignment.</summary>
        private static Point GetStringLocation(Graphics g, Rectangle rect, string text, Font font, ContentAlignment align)
        {
            SizeF size = g.MeasureString(text ?? "", font);
            int x = rect.X;
            int y = rect.Y;
            switch (align)
            {
                case ContentAlignment.TopCenter:
                case ContentAlignment.MiddleCenter:
                case ContentAlignment.BottomCenter:
                    x = rect.X + (int)((rect.Width - size.Width) / 2);
                    break;
                case ContentAlignment.TopRight:
                case ContentAlignment.MiddleRight:
                case ContentAlignment.BottomRight:
                    x = rect.Right - (int)size.Width;
                    break;
            }
            switch (align)
            {
                case ContentAlignment.MiddleLeft:
                case ContentAlignment.MiddleCenter:
                case ContentAlignment.MiddleRight:
                    y = rect.Y + (int)((rect.Height - size.Height) / 2);
                    break;
                case ContentAlignment.BottomLeft:
                case ContentAlignment.BottomCenter:
                case ContentAlignment.BottomRight:
                    y = rect.Bottom - (int)size.Height;
                    break;
            }
            return new Point(x, y);
        }

        private static void DrawShadowString(Graphics g, PointF location, string text, ContentAlignment align, Font font, Color foreColor, bool shadow, Color shadowColor, PointF offset)
        {
            if (shadow)
            {
                using (SolidBrush shadowBrush = new SolidBrush(shadowColor))
                {
                    DrawTextString(g, text, font, shadowBrush, new PointF(location.X + offset.X, location.Y + offset.Y));
                }
            }
            using (SolidBrush brush = new SolidBrush(foreColor))
            {
                DrawTextString(g, text, font, brush, location);
            }
        }

        private static void DrawPathString(Graphics g, PointF location, string text, ContentAlignment align, Font font, Color foreColor, Color penColor, float penWidth, float penStep, bool shadow, Color shadowColor, PointF offset)
        {
            using (GraphicsPath path = new GraphicsPath())
            {
                AddTextToPath(path, text ?? "", GetFontFamily(font), (int)GetFontStyle(font), g.DpiY * GetFontSize(font) / 72f, location, StringFormat.GenericDefault);
                for (float width = penWidth; width > 0; width -= Math.Max(penStep, 0.5f))
                {
                    Pen pen = new Pen(penColor, width);
                    SetPenLineJoin(pen, LineJoin.Round);
                    DrawOutlinePath(g, pen, path);
                    DisposePen(pen);
                }
                using (SolidBrush brush = new SolidBrush(foreColor))
                {
                    g.FillPath(brush, path);
                }
            }
        }

        /// <summary>The part of the rectangle the image is drawn into for the size mode.</summary>
        private static Rectangle GetDrawRect(Rectangle rect, Image image, ImageSizeMode sizeMode)
        {
            if (image == null)
            {
                return rect;
            }
            switch (sizeMode)
            {
                case ImageSizeMode.Stretch:
                    return rect;
                case ImageSizeMode.Zoom:
                    float scale = Math.Min((float)rect.Width / GetImageWidth(image), (float)rect.Height / GetImageHeight(image));
                    int width = (int)(GetImageWidth(image) * scale);
                    int height = (int)(GetImageHeight(image) * scale);
                    return new Rectangle(rect.X + (rect.Width - width) / 2, rect.Y + (rect.Height - height) / 2, width, height);
                case ImageSizeMode.Center:
                    return new Rectangle(rect.X + (rect.Width - image.Width) / 2, rect.Y + (rect.Height - image.Height) / 2, image.Width, image.Height);
                default:
                    return new Rectangle(rect.X, rect.Y, Math.Min(rect.Width, image.Width), Math.Min(rect.Height, image.Height));
            }
        }

        /// <summary>The part of the image drawn for the size mode (all of it, but what Normal cuts off).</summary>
        private static Rectangle GetImageRect(Rectangle rect, Image image, ImageSizeMode sizeMode)
        {
            if (image == null)
            {
                return Rectangle.Empty;
            }
            if (sizeMode == ImageSizeMode.Normal)
            {
                return new Rectangle(0, 0, Math.Min(rect.Width, image.Width), Math.Min(rect.Height, image.Height));
            }
            return new Rectangle(0, 0, image.Width, image.Height);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (detailForm != null)
                {
                    DisposeObject(detailForm);
                }
                if (selectCityForm != null)
                {
                    DisposeObject(selectCityForm);
                }
            }
            base.Dispose(disposing);
        }
    }
}
