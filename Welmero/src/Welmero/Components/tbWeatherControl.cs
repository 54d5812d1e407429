/*
 * Builds the forecast shown by this weather control and keeps a short list of recent cities.
 * LoadWeatherData takes a city code as its state, or resolves one when it is blank, and reports
 * that code through CitySave. It then tries a lookup, falls back to fetching a page, and turns a
 * table of exactly three rows into tbWeatherData items. Afterwards it updates status, the detail
 * form and the isLoaded, isBusy and needsRedraw flags before repainting. BuildWeatherTable fetches
 * a search page, cuts out its first div, parses it as XML and adds rows for today, tomorrow and
 * the day after.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.Windows.Forms;
using System.Web;
using System.Xml;


namespace Welmero.Components
{
    public partial class tbWeatherControl : Control
    {

        /// <summary>
        /// Returns at most the last four entries of shownCities, last entry first. With six entries
        /// it reads indices 5, 4, 3, 2; an empty list gives an empty result.
        /// </summary>
        private List<string> _GetLastCityList()
        {
            List<string> cities;
            cities = new List<string>();
            if (shownCities.Count <= 4)
            {
                for (int i = shownCities.Count - 1; i >= 0; i--)
                {
                    cities.Add(shownCities[i]);
                }
            }
            else
            {
                for (int i = shownCities.Count - 1; i >= shownCities.Count - 4; i--)
                {
                    cities.Add(shownCities[i]);
                }
            }
            return cities;
        }

        internal void LoadWeatherData(object state)
        {
            string strPage = null;
            DataTable weatherTable;
            CitySaveHandler handler;
            // An empty state means no city was requested, so the code from _GetCityCode replaces
            // it; CitySave subscribers are told only when that code is non-empty, and the handler
            // is copied to a local first so the null check and the call see the same delegate.
            if (state.ToString() == "")
            {
                state = _GetCityCode();
                if (state.ToString() != "")
                {
                    handler = CitySave;
                    if (handler != null)
                    {
                        handler(state.ToString());
                    }
                }
            }
            _UpdateCity(state.ToString());
            weatherTable = (DataTable)LookupWeatherByCity(this, state.ToString());
            // A lookup result with fewer than three rows triggers a page fetch; when the fetched
            // page is empty, the lookup result stays in weatherTable.
            if (weatherTable == null || weatherTable.Rows.Count < 3)
            {
                strPage = _GetUrlPage(state.ToString());
                if (strPage.Length > 0)
                {
                    weatherTable = BuildWeatherHistoryTable(strPage);
                }
            }
            // Cleared before rebuilding so items from the previous city never survive; when no
            // usable table exists the list stays empty and the else branch below runs.
            weatherItems.Clear();
            int highIndex = 0;
            int lowIndex = 0;
            string strCity = "";
            // Only a table with exactly three rows is converted; any other count, including more
            // than three, yields no items.
            if (weatherTable != null && weatherTable.Rows.Count == 3)
            {
                for (int i = 0; i <= weatherTable.Rows.Count - 1; i++)
                {
                    // highIndex and lowIndex are declared outside the loop and passed by ref, so
                    // each row starts with whatever values the previous row left in them.
                    ParseTemperatureRange(Convert.ToString(ConvertOrFallback(weatherTable.Rows[i]["temperature"], "")), ref highIndex, ref lowIndex);
                    strCity = Convert.ToString(ConvertOrFallback(weatherTable.Rows[i]["weather"], ""));
                    Weather weather = _ParseWeather(strCity);
                    weatherItems.Add(new tbWeatherData(Convert.ToString(ConvertOrFallback(weatherTable.Rows[i]["cityname"], "")), highIndex, lowIndex, strCity, Convert.ToString(ConvertOrFallback(weatherTable.Rows[i]["weather"], "")), 0, weather, _GetWeatherString(weather), _GetWeatherImage(weather)));
                }
            }
            if (weatherItems.Count > 0)
            {
                // The first row, today's, drives the control's status display.
                _SetStatus(weatherItems[0]);
                if (detailForm != null)
                {
                    detailForm.LoadData(ref weatherItems);
                }
                isLoaded = true;
                isBusy = true;
            }
            else
            {
                SetWeatherValue(this, Weather.unknow);
                SetAddress(this, state.ToString() == "" ? state.ToString() : queryTemplate);
                isBusy = false;
                isLoaded = false;
            }
            // Set on both success and failure so the next paint rebuilds the drawing; Invalidate
            // queues that paint.
            needsRedraw = true;
            Invalidate();
        }

        private DataTable BuildWeatherTable(string code)
        {
            DataTable tb = null;
            string strPage = null;
            string url = null;
            // The same UTF-8 encoding is used to escape the city code in the query string and is
            // passed along for reading the page.
            System.Text.Encoding encoding = Encoding.GetEncoding("utf-8");
            url = string.Format("http://weather.example/search?city={0}", HttpUtility.UrlEncode(code, encoding));
            strPage = _GetUrlPage(url, encoding);
            tb = new DataTable();
            tb.Columns.AddRange(new DataColumn[] { new DataColumn("cityname", typeof(string)), new DataColumn("date", typeof(DateTime)), new DataColumn("temperature", typeof(String)), new DataColumn("weather", typeof(String)), new DataColumn("weatherIcon", typeof(String)), new DataColumn("description", typeof(String)) });
            // The default value makes every NewRow carry the code as cityname, which each
            // description string then includes.
            tb.Columns["cityname"].DefaultValue = code;
            try
            {
                if (!string.IsNullOrEmpty(strPage))
                {
                    // The code must appear at a position above zero; no match, or a match at index
                    // 0, returns the table with columns but no rows.
                    if (strPage.IndexOf(code, 0) > 0)
                    {
                        System.Data.DataRow dr;
                        int indexEnd;
                        int indexStart;
                        XmlDataDocument xmldoc;
                        DateTime date;
                        indexStart = strPage.IndexOf("<div", 0);
                        indexEnd = strPage.IndexOf("</div>", 0);
                        // The slice runs from the first "<div" through the end of the first
                        // "</div>" (six characters). For example, start 10 and end 50 give length
                        // 46, covering characters 10 to 55.
                        strPage = strPage.Substring(indexStart, indexEnd - indexStart + 6);
                        xmldoc = new XmlDataDocument();
                        // With no resolver, parsing the fragment fetches no external DTDs or
                        // entities.
                        xmldoc.XmlResolver = null;
                        xmldoc.InnerXml = strPage;

                        // '取一天的数据
                        dr = tb.NewRow();
                        // Today's date at midnight anchors all three rows; the next two rows add
                        // one and two days.
                        date = GetCurrentTime().Date;
                        dr["date"] = date;
                        //  '气温和天气数据
                        dr["temperature"] = xmldoc.GetElementsByTagName("dt")[0].ChildNodes[0].InnerText;
                        //  '文字
                        dr["weather"] = xmldoc.GetElementsByTagName("dt")[0].ChildNodes[1].InnerText;
                        //  '图片
                        dr["weatherIcon"] = GetNodeText(xmldoc.GetElementsByTagName("dt")[0].ChildNodes[2]);
                        dr["description"] = string.Format("{0} {1} {2} {3} {4}", dr["cityname"], dr["date"], dr["temperature"], dr["weather"], dr["weatherIcon"]);
                        tb.Rows.Add(dr);

                        // The second row is read from the first dl element, the third below from
                        // the first dd element, each using child nodes 0 to 2 for temperature,
                        // text and icon.
                        dr = tb.NewRow();
                        dr["date"] = date.AddDays(1);
                        dr["temperature"] = GetNodeText(xmldoc.GetElementsByTagName("dl")[0].ChildNodes[0]);
                        dr["weather"] = GetNodeText(xmldoc.GetElementsByTagName("dl")[0].ChildNodes[1]);
                        dr["weatherIcon"] = xmldoc.GetElementsByTagName("dl")[0].ChildNodes[2].InnerText;
                        dr["description"] = string.Format("{0} {1} {2} {3} {4}", dr["cityname"], dr["date"], dr["temperature"], dr["weather"], dr["weatherIcon"]);
                        tb.Rows.Add(dr);

                        dr = tb.NewRow();
                        dr["date"] = date.AddDays(2);
                        dr["temperature"] = xmldoc.GetElementsByTagName("dd")[0].ChildNodes[0].InnerText;
                        dr["weather"] = xmldoc.GetElementsByTagName("dd")[0].ChildNodes[1].InnerText;
                        dr["weatherIcon"] = GetNodeText(xmldoc.GetElementsByTagName("dd")[0].ChildNodes[2]);
                        dr["description"] = string.Format("{0} {1} {2} {3} {4}", dr["cityname"], dr["date"], dr["temperature"], dr["weather"], dr["weatherIcon"]);
                        tb.Rows.Add(dr);
                    }
                }
            }
            catch (Exception)
            {
            }
            // Parse errors are swallowed, so rows added before a failure remain; a failure on the
            // dl element, for instance, returns a table with only today's row.
            return tb;
        }

    }
}
