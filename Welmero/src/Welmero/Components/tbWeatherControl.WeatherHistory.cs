/*
 * Builds a three-day weather table for a city by scraping a weather web service, and also holds
 * helpers for regex replacement, hit-testing a point and converting values to text.
 * BuildWeatherHistoryTable asks FetchWeatherText once per day offset. FetchWeatherText downloads a
 * GB2312 page, takes the first matching div with a regex, HTML-decodes it and strips tag text
 * through ExtractCleanText and ReplaceByPattern. BuildWeatherHistoryTable then splits that text on
 * '|' and on the characters of "星期" to fill one row per day.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Windows.Forms;
using System.Data;
using System.Web;
using System.Text.RegularExpressions;
using System.Drawing;

namespace Welmero.Components
{
    public partial class tbWeatherControl : Control
    {
        #region 获取天气历史数据
        private DataTable BuildWeatherHistoryTable(string cityName)
        {
            DataTable dt = null;
            string[] rows;
            string[] tempRows;
            string[] weatherRows;
            bool isDay;
            DateTime now;

            dt = new DataTable();
            dt.Columns.AddRange(new DataColumn[] { 
                    new DataColumn("日期", typeof(DateTime)),
                    new DataColumn("天气", typeof(string)),
                    new DataColumn("城市", typeof(string)),
                    new DataColumn("最低温",typeof(string)),
                    new DataColumn("最高温",typeof(string))});
            // Rows created with NewRow get the city through this default, so the loop never sets
            // the city column.
            dt.Columns["城市"].DefaultValue = cityName;

            // Day/night and today's date are read once, so every row uses the same values even if
            // the loop runs across midnight.
            isDay = IsDayTime;
            now = GetCurrentTime().Date;

            for (int i = 0; i <= 2; i++)
            {
                string xmlData = FetchWeatherText(cityName, i);

                // An empty fetch for any day, including a swallowed exception, discards the whole
                // table, not just that day.
                if (string.IsNullOrEmpty(xmlData))
                    return null;

                rows = xmlData.Split('|');
                tempRows = null;
                weatherRows = null;

                // Text without a '|' skips only this day, so the table can come back with fewer
                // than three rows.
                if (rows == null || rows.Length < 2)
                    continue;

                // Splitting on a char array breaks on either character separately, and empty
                // pieces are dropped, so the indexes below count only non-empty pieces.
                tempRows = rows[0].Split("星期".ToCharArray(), StringSplitOptions.RemoveEmptyEntries);
                weatherRows = rows[1].Split("星期".ToCharArray(), StringSplitOptions.RemoveEmptyEntries);

                if (tempRows == null || tempRows.Length < 4 || weatherRows == null || weatherRows.Length < 4)
                    return null;

                DataRow row = dt.NewRow();
                row["日期"] = now.AddDays(i);
                row["天气"] = weatherRows[1] + "转" + tempRows[1];
                // Which half supplies the low temperature depends on IsDayTime; only the low has
                // "℃" removed.
                row["最低温"] = isDay ? tempRows[0].Replace("℃", "") : weatherRows[0].Replace("℃", "");
                row["最高温"] = isDay ? tempRows[2] : weatherRows[2];
                dt.Rows.Add(row);
            }

            return dt;
        }
        #endregion

        #region 获取天气
        private string FetchWeatherText(string cityName, int day)
        {
            string outString = "";

            try
            {
                string surl = String.Format("http://i.tianqi.com/index.php?c=code&id=3&ltid=45&cityid={0}&day={1}", HttpUtility.UrlEncode(cityName), day);

                string html = GetHtml(surl, Encoding.GetEncoding("GB2312"));

                // The lazy capture stops at the first closing div, and each '.' matches any one
                // character around fl_l, such as a quote.
                string pattern = @"(?<=<div\s+class=.fl_l.)(?<name>[\w\W]*?)(?=</div>)";

                DataTable tables = GetMatchStrings(html, new string[] { pattern }, new string[] { "name" });

                if (tables != null && tables.Rows.Count > 0)
                {
                    outString = HttpUtility.HtmlDecode(tables.Rows[0]["name"].ToString());
                    outString = ExtractCleanText(outString);
                }
            }
            catch (Exception)
            {
            }

            return outString;
        }

        private string ExtractCleanText(string html)
        {
            // The lookbehind is not consumed, so only the tag name and attributes up to '>' are
            // removed; the leading '<' or '</' stays in the text.
            return ReplaceByPattern(html, "(?<=</?)(div|hyperlink)[^>]*>", "").Replace("&nbsp", "").Replace("　", "")
                .Trim(' ', '\r', '\n');
        }
        #endregion

        private string ReplaceByPattern(string input, string pattern, string replacement)
        {
            // A new compiled regex is built on every call.
            Regex regex = new Regex(pattern, RegexOptions.Multiline | RegexOptions.Compiled);
            return regex.Replace(input, replacement);
        }

        private object IsPointWithinControl(Control ctrl, Point pt)
        {
            bool result = false;
            Point origin = Point.Empty;

            if (ctrl == null)
            {
                ctrl = this;
                // With no control given, the test uses this control's screen origin, so pt must be
                // in screen coordinates; otherwise Location is relative to the control's parent.
                origin = this.PointToScreen(new Point(0, 0));
            }
            else
            {
                origin = ctrl.Location;
            }

            // Both edges are inclusive: with origin (10,20) and size 100x30, X from 10 to 110 and
            // Y from 20 to 50 count as inside.
            if (pt.X >= origin.X && pt.X <= origin.X + ctrl.Width &&
                pt.Y >= origin.Y && pt.Y <= origin.Y + ctrl.Height)
            {
                result = true;
            }

            return result;
        }

        /// <summary>
        /// On success the result is the value as text, which the callers read the temperature
        /// range, weather and city from. Null, DBNull or a failed conversion gives the fallback
        /// unchanged.
        /// </summary>
        private object ConvertOrFallback(object value, object fallback)
        {
            object result;

            try
            {
                // Convert.ChangeType throws for values that cannot become a string, and that path
                // also returns the fallback.
                if (value == null || value is DBNull)
                    result = fallback;
                else
                    result = Convert.ChangeType(value, typeof(string));
            }
            catch (Exception)
            {
                result = fallback;
            }

            return result;
        }

    }
}
