using System;
using System.Data;
using System.Drawing;
using System.Text;
using System.Threading;
using System.Web;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>
    /// The weather strip at the foot of the main window: today's weather of a city (from the
    /// weather service, BuildWeatherTable), the forecast pop-up when the mouse is over it, and a
    /// link that opens the city picker; a chosen city is raised as CitySave.
    /// </summary>
    public partial class tbMiniWeather : UserControl
    {
        private System.ComponentModel.IContainer components;

        internal FlowLayoutPanel flpMain;
        internal PictureBox picWeather;
        internal tbLabel lblWeather;
        internal LinkLabel lblAddress;

        private tbSelectOtherForm selectCityForm;
        private tbWeatherDetailForm detailForm;

        /// <summary>Whether the forecast pop-up follows the mouse (only once a forecast was loaded).</summary>
        private bool isTrackingEnabled;

        /// <summary>Whether the address link opens the picker.</summary>
        private bool cityPicked = true;

        private string address = "";
        private string city = "";
        private DataTable weatherTable;

        private delegate void SelectCityDelegate(object sender, EventArgs e);

        public event CitySaveHandler CitySave;

        public tbMiniWeather()
        {
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            SetMainPanel(this, new FlowLayoutPanel());
            SetWeatherPicture(this, new PictureBox());
            SetWeatherLabel(this, new tbLabel());
            lblAddress = new LinkLabel();
            SuspendControlLayout(flpMain);
            SuspendControlLayout(this);
            SetBackColor(flpMain, GetTransparentColor());
            flpMain.Dock = DockStyle.Fill;
            flpMain.WrapContents = false;
            SetMargin(flpMain, new Padding(0));
            SetControlName(flpMain, "flpMain");
            AddControl(GetControls(flpMain), picWeather);
            AddControl(GetControls(flpMain), lblWeather);
            AddControl(GetControls(flpMain), lblAddress);
            SetBackColor(picWeather, GetTransparentColor());
            SetSize(picWeather, new Size(20, 20));
            picWeather.SizeMode = PictureBoxSizeMode.Zoom;
            SetMargin(picWeather, new Padding(0));
            SetPictureTabIndex(picWeather, 0);
            SetControlName(picWeather, "picWeather");
            SetWeatherLabelAutoSize(lblWeather, true);
            SetForeColor(lblWeather, GetWhiteColor());
            SetMargin(lblWeather, new Padding(0, 4, 0, 0));
            SetAdriftWhenHover(lblWeather, false);
            SetShadowEnabled(lblWeather, false);
            SetShadowColor(lblWeather, GetColorFromArgb(22, 74, 160));
            SetScrollingShown(lblWeather, false);
            SetControlName(lblWeather, "lblWeather");
            SetControlTabIndex(lblWeather, 1);
            SetLabelAutoSize(lblAddress, true);
            SetLinkColor(lblAddress, GetWhiteColor());
            SetMargin(lblAddress, new Padding(6, 4, 0, 0));
            SetControlName(lblAddress, "lblAddress");
            SetControlTabIndex(lblAddress, 2);
            AddControl(GetControls(this), flpMain);
            SetBackColor(this, GetTransparentColor());
            SetSize(this, new Size(401, 21));
            AddLinkClickedHandler(lblAddress, new LinkLabelLinkClickedEventHandler(OnAddressLinkClicked));
            AddMouseMoveHandler(this, new MouseEventHandler(HandleWidgetMouseDown));
            AddMouseMoveHandler(lblWeather, new MouseEventHandler(HandleWidgetMouseDown));
            AddMouseMoveHandler(picWeather, new MouseEventHandler(HandleWidgetMouseDown));
            ResumeLayout(false);
            flpMain.ResumeLayout(false);
            PerformLayout();
        }

        /// <summary>The text of the link that opens the city picker.</summary>
        public string tbAddress
        {
            get { return address; }
            set
            {
                address = value ?? "";
                SetLinkText(lblAddress, address);
            }
        }

        /// <summary>Reads the city's forecast from the weather service in the background and shows today's.</summary>
        public void LoadWeatherByCityName(string cityName)
        {
            city = (cityName ?? "").Trim();
            Thread worker = new Thread(() =>
            {
                DataTable table = city.Length > 0 ? BuildWeatherTable(city) : null;
                if (IsHandleCreated && !IsDisposed)
                {
                    BeginInvoke(new MethodInvoker(() => ShowWeather(table)));
                }
                else
                {
                    weatherTable = table;
                }
            });
            worker.IsBackground = true;
            worker.Start();
        }

        private void ShowWeather(DataTable table)
        {
            weatherTable = table;
            RefreshWeather();
        }

        /// <summary>Shows the forecast last read: today's weather, its icon and the pop-up's days.</summary>
        private void RefreshWeather()
        {
            if (weatherTable == null || weatherTable.Rows.Count == 0)
            {
                SetPictureImage(picWeather, GetSmallWeatherIcon(Weather.unknow));
                SetLabelText(lblWeather, city);
                isTrackingEnabled = false;
                return;
            }
            DataRow today = weatherTable.Rows[0];
            string weatherText = Convert.ToString(today["weather"]);
            Weather weather = ParseWeather(weatherText);
            SetPictureImage(picWeather, GetSmallWeatherIcon(weather));
            SetLabelText(lblWeather, (string)FormatText("{0} {1}", city, weatherText + " " + Convert.ToString(today["temp"])));
            System.Collections.Generic.List<tbWeatherData> days = new System.Collections.Generic.List<tbWeatherData>();
            foreach (DataRow row in weatherTable.Rows)
            {
                int low = 0;
                int high = 0;
                ParseTemperatureRange(Convert.ToString(row["temp"]), ref low, ref high);
                Weather dayWeather = ParseWeather(Convert.ToString(row["weather"]));
                days.Add(new tbWeatherData(city, low, high, Convert.ToString(row["weather"]), Convert.ToString(row["ws"]), days.Count, dayWeather, GetWeatherIcon(dayWeather), GetSmallWeatherIcon(dayWeather)));
            }
            if (detailForm == null || detailForm.IsDisposed)
            {
                detailForm = new tbWeatherDetailForm();
            }
            detailForm.LoadData(ref days);
            isTrackingEnabled = true;
        }

        /// <summary>A city was picked: its weather is read and shown.</summary>
        private void SetAddressCallback(string cityName)
        {
            if (cityName.Length > 0)
            {
                LoadWeatherByCityName(cityName);
            }
        }

        private void ShowSelectCityForm()
        {
            if (selectCityForm == null || selectCityForm.IsDisposed)
            {
                selectCityForm = new tbSelectOtherForm();
            }
            PositionSelectForm(this, EventArgs.Empty);
        }

        /// <summary>Whether it is afternoon now, when the forecast's night part counts.</summary>
        private bool IsAfternoon
        {
            get { return GetCurrentTime().Hour >= 12; }
        }

        /// <summary>
        /// The pieces of the page between each start marker and its end marker, one row each:
        /// index, the markers, where the piece starts and ends, its length, its html and (column 7)
        /// its text without tags.
        /// </summary>
        private DataTable GetTablesFromHtml(string html, string[] startMarkers, string[] endMarkers)
        {
            DataTable table = new DataTable("HtmlTable");
            table.Columns.Add("Index", typeof(int));
            table.Columns.Add("StartMarker", typeof(string));
            table.Columns.Add("EndMarker", typeof(string));
            table.Columns.Add("Start", typeof(int));
            table.Columns.Add("End", typeof(int));
            table.Columns.Add("Length", typeof(int));
            table.Columns.Add("Html", typeof(string));
            table.Columns.Add("Text", typeof(string));
            for (int i = 0; i < startMarkers.Length && i < endMarkers.Length; i++)
            {
                int position = 0;
                while (position < html.Length)
                {
                    int start = html.IndexOf(startMarkers[i], position, StringComparison.Ordinal);
                    if (start < 0)
                    {
                        break;
                    }
                    int from = start + startMarkers[i].Length;
                    int end = html.IndexOf(endMarkers[i], from, StringComparison.Ordinal);
                    if (end < 0)
                    {
                        break;
                    }
                    string piece = html.Substring(from, end - from);
                    table.Rows.Add(table.Rows.Count, startMarkers[i], endMarkers[i], from, end, piece.Length, piece,
                        ReplaceByRegex(piece, "<[^>]*>", ""));
                    position = end + endMarkers[i].Length;
                }
            }
            return table;
        }

        private string ConvertWeatherText(string text)
        {
            return HttpUtility.HtmlDecode(text);
        }

        private static void SetFormOwner(object form, object owner)
        {
            ((Form)form).Owner = (Form)owner;
        }

        private static object GetParentForm(object control)
        {
            return ((Control)control).FindForm();
        }

        private static RuntimeTypeHandle ResolveTypeHandle(int token)
        {
            return App.Metadata.MetadataResolver.GetTypeHandle(token);
        }

        private static object SelectByCondition(bool condition, object whenTrue, object whenFalse)
        {
            return Interaction.IIf(condition, whenTrue, whenFalse);
        }

        /// <summary>The address of this machine's city (the weather service's lookup by the caller's address).</summary>
        private static object GetAddressLookupUrl()
        {
            return WebUrl.UrlGetAddressFromQQAddress;
        }

        private static bool ContainsText(object text, object value)
        {
            return ((string)text).Contains((string)value);
        }

        private static int IndexOfText(object text, object value)
        {
            return ((string)text).IndexOf((string)value, StringComparison.Ordinal);
        }

        private static object SubstringOf(object text, int start, int length)
        {
            return ((string)text).Substring(start, length);
        }

        private static object FormatText(object format, object arg)
        {
            return string.Format((string)format, arg);
        }

        private static object UrlEncodeGb2312(object text)
        {
            return HttpUtility.UrlEncode((string)text, Encoding.GetEncoding("GB2312"));
        }

        /// <summary>The encoding of the address lookup's answer.</summary>
        private static object GetAddressEncoding()
        {
            return Encoding.GetEncoding("GB2312");
        }

        private static object TrimContent(object content)
        {
            return ((string)content).Trim();
        }

        private static object GetSunNightImage() { return Welmero.Components.My.Resources.Resources.sun_n; }
        private static object GetCloudDayImage() { return Welmero.Components.My.Resources.Resources.cloud_d; }
        private static object GetShadeDayImage() { return Welmero.Components.My.Resources.Resources.shade_d; }
        private static object GetShadeNightImage() { return Welmero.Components.My.Resources.Resources.shade_n; }
        private static object GetLightRainDayImage() { return Welmero.Components.My.Resources.Resources.rain_light_d; }
        private static object GetLightRainNightImage() { return Welmero.Components.My.Resources.Resources.rain_light_n; }
        private static object GetThundershowerDayImage() { return Welmero.Components.My.Resources.Resources.thundershower_d; }
        private static object GetThundershowerNightImage() { return Welmero.Components.My.Resources.Resources.thundershower_n; }
        private static object GetHeavyRainNightImage() { return Welmero.Components.My.Resources.Resources.rain_heavy_n; }
        private static object GetSnowImage() { return Welmero.Components.My.Resources.Resources.snow; }
        private static object GetDustImage() { return Welmero.Components.My.Resources.Resources.dust_middle; }
        private static object GetUnknownImage() { return Welmero.Components.My.Resources.Resources.unknow; }
        private static object GetSmallUnknownImage() { return Welmero.Components.My.Resources.Resources.unknow_s; }
        private static object GetSmallCloudDayImage() { return Welmero.Components.My.Resources.Resources.cloud_d_s; }
        private static object GetSmallShadeNightImage() { return Welmero.Components.My.Resources.Resources.shade_n_s; }
        private static object GetSmallIceRainImage() { return Welmero.Components.My.Resources.Resources.rain_ice_s; }
        private static object GetSmallRainAndSnowImage() { return Welmero.Components.My.Resources.Resources.rainAndSnow_s; }
        private static object GetSmallHeavyRainNightImage() { return Welmero.Components.My.Resources.Resources.rain_heavy_n_s; }
        private static object GetSmallSnowImage() { return Welmero.Components.My.Resources.Resources.snow_s; }
        private static object GetSmallFogDayImage() { return Welmero.Components.My.Resources.Resources.fog_d_s; }
        private static object GetSmallFogNightImage() { return Welmero.Components.My.Resources.Resources.fog_n_s; }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
                if (selectCityForm != null)
                {
                    selectCityForm.Dispose();
                }
                if (detailForm != null)
                {
                    detailForm.Dispose();
                }
            }
            base.Dispose(disposing);
        }
    }
}
