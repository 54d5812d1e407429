/*
 * Handles a mouse-down on the widget that can pop up a detail form just above it, and supplies
 * text helpers for weather data. The helpers strip unwanted text with regular expressions, cut
 * text out from between two markers, collect regex matches into a sorted DataTable, parse a
 * low/high temperature pair, and pick a day or night icon for a weather value. They share the
 * control's fields isTrackingEnabled, lblAddress, selectCityForm and detailForm, and read the
 * current time of day through IsDaytime.
 */
using System;
using System.Data;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Welmero.Components
{
    public partial class tbMiniWeather : UserControl
    {
        /// <summary>
        /// With tracking on, a press over lblAddress or while selectCityForm is visible returns
        /// straight away, so RaiseMouseHover is skipped in those cases. If detailForm exists, is
        /// hidden and not disposed, it is shown before the hover event is raised.
        /// </summary>
        private void HandleWidgetMouseDown(object sender, MouseEventArgs e)
        {
            if (isTrackingEnabled)
            {
                Point point = Cursor.Position;
                if (HitTestControl(this, lblAddress, point))
                {
                    return;
                }
                if (selectCityForm != null && selectCityForm.Visible)
                {
                    return;
                }
                if (detailForm != null && !IsControlVisible(detailForm) && !IsControlDisposed(detailForm))
                {
                    // The point (-Left, 0) is relative to this control, so subtracting Left moves
                    // X back to the container's left edge before the conversion; for example, Left
                    // = 120 gives (-120, 0).
                    Point location = GetScreenPoint(this, new Point(checked(-Left), 0));
                    // Subtracting the form's height puts its bottom edge on the converted Y; for
                    // example, Y = 500 and Height = 200 gives a top of 300.
                    detailForm.Location = new Point(location.X, checked(location.Y - detailForm.Height));
                    ShowControl(detailForm);
                }
            }
            RaiseMouseHover(this, e);
        }

        /// <summary>
        /// Three removals run in order: regex matches of one pattern first, then two further
        /// replacements with empty text. After that, spaces, CR and LF are trimmed from the result.
        /// </summary>
        private string CleanResponseText(string text)
        {
            return (string)TrimChars(ReplaceText(ReplaceText(ReplaceByRegex(text, AppResources.StringTable.OGo3BI1tc(274896), ""), AppResources.StringTable.OGo3BI1tc(274918), ""), AppResources.StringTable.OGo3BI1tc(274924), ""), new char[]
            {
                ' ',
                '\r',
                '\n'
            });
        }

        /// <summary>
        /// A new Regex is built on every call, so RegexOptions.Compiled adds its compile cost each
        /// time. Multiline makes ^ and $ match at each line break as well.
        /// </summary>
        private string ReplaceByRegex(string input, string pattern, string replacement)
        {
            return (string)ReplaceRegexMatches(new Regex(pattern, RegexOptions.Multiline | RegexOptions.Compiled), input, replacement);
        }

        /// <summary>
        /// Builds one row per regex match across all non-empty patterns, in pattern order and then
        /// match order. Each row holds the match index, the pattern, the match text and one column
        /// per non-blank group name. The default view is sorted, and a copy made in view order is
        /// returned.
        /// </summary>
        public DataTable GetMatchStrings(string strInput, string[] patterns, string[] groupNames)
        {
            DataTable dataTable = new DataTable(AppResources.StringTable.OGo3BI1tc(274930));
            AddDataColumn(GetColumns(dataTable), new DataColumn(AppResources.StringTable.OGo3BI1tc(274960), GetTypeFromHandle(ResolveTypeHandle(16777228))));
            dataTable.Columns.Add(new DataColumn(AppResources.StringTable.OGo3BI1tc(274974), GetTypeFromHandle(ResolveTypeHandle(16777219))));
            AddDataColumn(dataTable.Columns, new DataColumn(AppResources.StringTable.OGo3BI1tc(274992), GetTypeFromHandle(ResolveTypeHandle(16777219))));
            // The extra column is added whenever any group name is passed, even if every name is
            // blank.
            if (groupNames.Length > 0)
            {
                AddDataColumn(GetColumns(dataTable), new DataColumn(AppResources.StringTable.OGo3BI1tc(275008), GetTypeFromHandle(ResolveTypeHandle(16777219))));
            }

            foreach (string columnName in groupNames)
            {
                // Blank names are skipped both here and when rows are filled, so row[groupName]
                // only touches columns that were created.
                if (CompareText(TrimText(columnName), string.Empty, false) == 0)
                {
                    continue;
                }
                AddDataColumn(GetColumns(dataTable), new DataColumn(columnName, GetTypeFromHandle(ResolveTypeHandle(16777219))));
            }

            foreach (string pattern in patterns)
            {
                // Patterns are not trimmed here, so a pattern of whitespace alone is still
                // compiled and run.
                if (Operators.CompareString(pattern, string.Empty, false) == 0)
                {
                    continue;
                }
                Regex regex = new Regex(pattern, RegexOptions.Multiline | RegexOptions.Compiled | RegexOptions.IgnorePatternWhitespace);
                Match match = (Match)MatchRegex(regex, strInput);
                while (IsGroupSuccess(match))
                {
                    GroupCollection groups = (GroupCollection)GetGroups(match);
                    DataRow dataRow = dataTable.NewRow();
                    dataRow[AppResources.StringTable.OGo3BI1tc(275020)] = match.Index;
                    SetRowValue(dataRow, AppResources.StringTable.OGo3BI1tc(275034), pattern);
                    SetRowValue(dataRow, AppResources.StringTable.OGo3BI1tc(275052), GetCaptureText(match));
                    foreach (string groupName in groupNames)
                    {
                        if (Operators.CompareString(groupName.Trim(), string.Empty, false) == 0)
                        {
                            continue;
                        }
                        dataRow[groupName] = GetCaptureText(GetGroupByName(groups, groupName));
                        if (CompareText(GetCaptureText(GetGroupByName(groups, groupName)), string.Empty, false) != 0)
                        {
                            // Each non-empty capture overwrites this column, so the last group in
                            // groupNames order that captured text wins. For example, with
                            // {"a","b"}, where a captured "x" and b captured nothing, the column
                            // holds "a".
                            SetRowValue(dataRow, AppResources.StringTable.OGo3BI1tc(275068), groupName);
                        }
                    }
                    ((DataRowCollection)GetRows(dataTable)).Add(dataRow);
                    match = (Match)GetNextMatch(match);
                }
            }

            SetViewSort(GetDefaultView(dataTable), AppResources.StringTable.OGo3BI1tc(275080));
            // ToTable copies the rows in the view's sort order, so the caller gets a new, sorted
            // table.
            dataTable = ((DataView)GetDefaultView(dataTable)).ToTable();
            return dataTable;
        }

        /// <summary>
        /// A forward search finds startMarker from startIndex, then endMarker after it. A backward
        /// search finds startMarker from startIndex, then the last endMarker before it. Example
        /// forward: "x[ab]" with "[" and "]" gives start 1 and end 4, so Substring(2, 2) is "ab".
        /// Example backward: "x]ab[" gives end 4 and start 1, also "ab".
        /// </summary>
        private string ExtractBetweenMarkers(string text, int startIndex, string startMarker, string endMarker, bool searchForward)
        {
            string result = string.Empty;
            if (GetStringLength(text) <= 0 || startIndex <= -1)
            {
                return result;
            }
            int start = -1;
            int end = -1;
            if (searchForward)
            {
                start = IndexOfText(text, startMarker, startIndex);
                end = IndexOfText(text, endMarker, checked(start + startMarker.Length));
            }
            else
            {
                end = IndexOfText(text, startMarker, startIndex);
                start = LastIndexOfText(text, endMarker, end);
            }
            // The test is <= 0, not < 0, so a marker at index 0 is rejected just like a marker
            // that was not found.
            if (start <= 0 || end <= 0)
            {
                return result;
            }
            result = checked(text.Substring(start + (searchForward ? startMarker.Length : endMarker.Length), end - (start + (searchForward ? startMarker.Length : endMarker.Length))));
            return result;
        }

        /// <summary>
        /// Returns a boxed bool. A null control means this control, measured from its screen
        /// origin. Otherwise the value from GetLocation is used, so point must be in that same
        /// coordinate space. Both bounds are inclusive, so a point at exactly origin.X + Width
        /// still counts.
        /// </summary>
        private object IsPointOverControl(Control control, Point point)
        {
            bool result = false;
            Point origin = Point.Empty;
            if (control == null)
            {
                control = this;
                origin = GetScreenPoint(this, new Point(0, 0));
            }
            else
            {
                origin = GetLocation(control);
            }
            if (point.X < origin.X || point.X > checked(origin.X + GetWidth(control)))
            {
                return result;
            }
            if (point.Y < origin.Y || point.Y > checked(origin.Y + GetHeight(control)))
            {
                return result;
            }
            result = true;
            return result;
        }

        /// <summary>
        /// Null or DBNull gives defaultValue. Otherwise the value is converted with
        /// Convert.ChangeType, and any exception during conversion also yields defaultValue after
        /// the VB error state is set and then cleared.
        /// </summary>
        private object ConvertValueOrDefault(object value, object defaultValue)
        {
            object result = null;
            try
            {
                if (value == null || value is DBNull)
                {
                    result = defaultValue;
                }
                else
                {
                    result = Convert.ChangeType(RuntimeHelpers.GetObjectValue(value), GetTypeFromHandle(ResolveTypeHandle(16777241)));
                }
            }
            catch (Exception ex)
            {
                SetProjectError(ex);
                result = defaultValue;
                ProjectData.ClearProjectError();
            }
            return result;
        }

        /// <summary>
        /// Text with exactly one full-width tilde is split into two parts. Val reads the numeric
        /// prefix of the first part, so "3℃" gives 3. Math.Round on the second part uses banker's
        /// rounding, so 2.5 gives 2. Any other text falls back to reading two runs of digits.
        /// </summary>
        private void ParseTemperatureRange(string text, ref int low, ref int high)
        {
            int position = 0;
            string[] array = text.Split(new char[1]
            {
                '～'
            });
            if (array != null && array.Length == 2)
            {
                low = checked((int)RoundValue(Conversion.Val(array[0])));
                high = checked((int)Math.Round(ConvertToDouble(array[1])));
            }
            else
            {
                position = 0;
                low = ParseLeadingInteger(text, ref position);
                // The shared position lets the second call continue after the first run. For
                // "3-10", the first call returns 3 and leaves position at 1, and the second call
                // returns 10. Minus signs are not digits, so they are dropped in this branch.
                high = ParseLeadingInteger(text, ref position);
            }
        }

        /// <summary>
        /// Collects the first run of consecutive ASCII digits (codes 48 to 57) at or after
        /// position. It sets position to the first non-digit after that run. If the run reaches the
        /// end of text, position is left unchanged, so with "25" both calls from
        /// ParseTemperatureRange return 25.
        /// </summary>
        private int ParseLeadingInteger(string text, ref int position)
        {
            bool inNumber = false;
            string digits = "";
            int last = checked(GetStringLength(text) - 1);
            for (int i = position; i <= last; i++)
            {
                char c = GetCharAt(text, i);
                if (GetCharCode(c) < 48 || GetCharCode(c) > 57)
                {
                    if (inNumber)
                    {
                        position = i;
                        break;
                    }
                }
                else
                {
                    digits = (string)ConcatText(digits, c.ToString());
                    inNumber = true;
                }
            }
            return checked((int)RoundValue(ConvertToDouble(digits)));
        }

        /// <summary>
        /// Any value not listed, such as 0 or anything above 33, keeps the unknow image. IsDaytime
        /// is read once, and both branches use that reading.
        /// </summary>
        private Image GetWeatherIcon(Weather weather)
        {
            Image result = Welmero.Components.My.Resources.Resources.unknow;
            bool isDay = IsDaytime();
            switch ((int)weather)
            {
                case 1:
                    result = (Image)SelectByCondition(isDay, GetSunImage(), GetSunNightImage());
                    break;
                case 2:
                    // Interaction.IIf evaluates both arguments, so both images are fetched before
                    // one is chosen.
                    result = (Image)Interaction.IIf(isDay, GetCloudDayImage(), Welmero.Components.My.Resources.Resources.cloud_n);
                    break;
                case 3:
                    result = (Image)Interaction.IIf(isDay, GetShadeDayImage(), GetShadeNightImage());
                    break;
                case 4:
                // These six values share one pair of images.
                case 8:
                case 9:
                case 10:
                case 22:
                case 23:
                    result = (Image)Interaction.IIf(isDay, GetLightRainDayImage(), GetLightRainNightImage());
                    break;
                case 5:
                    result = (Image)SelectByCondition(isDay, GetThundershowerDayImage(), GetThundershowerNightImage());
                    break;
                case 6:
                case 20:
                    // These cases use a fixed image whatever the time of day.
                    result = Welmero.Components.My.Resources.Resources.rain_ice;
                    break;
                case 7:
                    result = Welmero.Components.My.Resources.Resources.rainAndSnow;
                    break;
                case 11:
                case 12:
                case 13:
                case 24:
                case 25:
                case 26:
                    result = (Image)SelectByCondition(isDay, Welmero.Components.My.Resources.Resources.rain_heavy_d, GetHeavyRainNightImage());
                    break;
                case 14:
                case 15:
                case 16:
                case 17:
                case 18:
                case 27:
                case 28:
                case 29:
                    result = (Image)GetSnowImage();
                    break;
                case 19:
                case 30:
                    result = (Image)SelectByCondition(isDay, Welmero.Components.My.Resources.Resources.fog_d, Welmero.Components.My.Resources.Resources.fog_n);
                    break;
                case 21:
                case 31:
                case 32:
                    result = (Image)GetDustImage();
                    break;
                case 33:
                    result = (Image)GetUnknownImage();
                    break;
            }
            return result;
        }
    }
}
