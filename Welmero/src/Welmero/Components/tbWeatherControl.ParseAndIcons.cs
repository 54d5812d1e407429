/*
 * Provides helpers for the weather control: regex-driven text extraction, temperature parsing,
 * hit-testing, tolerant conversion and weather-icon lookup. GetMatchStrings runs several regular
 * expressions over one input and collects every match, along with any requested named groups, into
 * a DataTable ordered by position. ExtractBetween cuts out the text between two delimiters, and
 * ParseTemperatureRange splits a low～high reading into two integers. The two icon methods map a
 * numeric weather code to a large or small resource bitmap. For many codes they call IsDaytime to
 * choose between the day and night images.
 */
using System;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Data;
using System.Text.RegularExpressions;
using System.ComponentModel.Design;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;
using Welmero.Components.My.Resources;
using Welmero.Components.My;
namespace Welmero.Components
{
    public partial class tbWeatherControl : System.Windows.Forms.Control
    {
        /// <summary>
        /// Returns one row per regex match across all non-empty patterns. Each row holds the match
        /// position, the pattern that produced it and the matched text, plus one column for each
        /// non-blank group name. Rows from different patterns are merged and sorted by position.
        /// For example, input "a1b2" with patterns "\d" and "[a-z]" yields rows at positions 0
        /// through 3 in alternating pattern order.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public DataTable GetMatchStrings(string strInput, string[] patterns, string[] groupNames)
        {
            DataTable tb;
            string strPattern;
            Match m;
            Regex reg;
            DataRow rw;
            GroupCollection groups;
            string strColumnName;
            int ptnIndex;
            int j;
            string strTableColumnPatternsName = "PatternsName";

            tb = new DataTable("tbRegexMatch");
            // The 序号 column holds the int match index and drives the final sort. The 值 column
            // holds the whole matched text.
            tb.Columns.Add(new System.Data.DataColumn("序号", typeof(int)));
            tb.Columns.Add(new System.Data.DataColumn(strTableColumnPatternsName, typeof(string)));
            tb.Columns.Add(new System.Data.DataColumn("值", typeof(string)));
            // PatternFullString is created only when group names are supplied, because it is only
            // ever written inside the group loop.
            if (groupNames.Length > 0)
            {
                tb.Columns.Add(new System.Data.DataColumn("PatternFullString", typeof(string)));
            }

            // Blank or whitespace-only names get no column, and the fill loop below skips them the
            // same way. Adding a name twice, or one that equals an existing column name, makes
            // DataColumnCollection.Add throw.
            for (j = 0; j < groupNames.Length; j++)
            {
                strColumnName = groupNames[j];
                if (Operators.CompareString(strColumnName.Trim(), string.Empty, false) != 0)
                {
                    tb.Columns.Add(new System.Data.DataColumn(strColumnName, typeof(string)));
                }
            }

            for (ptnIndex = 0; ptnIndex < patterns.Length; ptnIndex++)
            {
                strPattern = patterns[ptnIndex];
                // Empty patterns are skipped so that they do not produce a zero-length match at
                // every position.
                if (Operators.CompareString(strPattern, string.Empty, false) == 0)
                {
                    continue;
                }
                // IgnorePatternWhitespace means literal spaces in a pattern must be escaped or
                // placed in a class. Multiline makes ^ and $ match at each line break.
                reg = new Regex(strPattern, RegexOptions.IgnorePatternWhitespace | RegexOptions.Multiline | RegexOptions.Compiled);
                m = reg.Match(strInput);
                while (m.Success)
                {
                    groups = m.Groups;
                    rw = tb.NewRow();
                    rw["序号"] = m.Index;
                    rw[strTableColumnPatternsName] = strPattern;
                    rw["值"] = m.ToString();
                    for (j = 0; j < groupNames.Length; j++)
                    {
                        strColumnName = groupNames[j];
                        if (Operators.CompareString(strColumnName.Trim(), string.Empty, false) == 0)
                        {
                            continue;
                        }
                        // If a named group is absent from this pattern or did not take part in the
                        // match, the indexer returns an unsuccessful group whose text is empty, so
                        // the cell becomes "".
                        rw[strColumnName] = groups[strColumnName].ToString();
                        // PatternFullString ends up holding the last listed group name whose
                        // capture is non-empty. It stays DBNull when all of them are empty.
                        if (Operators.CompareString(groups[strColumnName].ToString(), string.Empty, false) != 0)
                        {
                            rw["PatternFullString"] = strColumnName;
                        }
                    }
                    tb.Rows.Add(rw);
                    m = m.NextMatch();
                }
            }

            // DefaultView.ToTable returns a new table that already follows the view's sort, which
            // replaces the insertion order grouped by pattern.
            tb.DefaultView.Sort = "序号";
            tb = tb.DefaultView.ToTable();
            return tb;
        }

        /// <summary>
        /// Returns the text between two delimiters, searching from starindex. When isright is true,
        /// it finds startstr, then the first endstr after it. For "a[xy]b" with "[" and "]", j=1
        /// and k=4, giving Substring(2, 2) = "xy". When isright is false, it finds startstr as the
        /// right delimiter, then searches backward for endstr. For "a(xy)b" with ")" and "(", k=4
        /// and j=1, again "xy".
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private string ExtractBetween(string str, int starindex, string startstr, string endstr, bool isright)
        {
            string ret = string.Empty;
            int j;
            int k;
            // An empty string or a negative start returns "" before IndexOf could throw on a bad
            // start index.
            if (str.Length <= 0 || starindex <= -1)
            {
                return ret;
            }
            j = -1;
            k = -1;
            if (isright)
            {
                j = str.IndexOf(startstr, starindex);
                if (j > -1)
                {
                    k = str.IndexOf(endstr, checked(j + startstr.Length));
                }
            }
            else
            {
                k = str.IndexOf(startstr, starindex);
                if (k > -1)
                {
                    j = str.LastIndexOf(endstr, k);
                }
            }
            // The test is j > 0, not j > -1, so a delimiter found at position 0 is treated like a
            // miss and the result is "".
            if (j > 0 && k > 0)
            {
                ret = str.Substring(checked(j + (isright ? startstr.Length : endstr.Length)), checked(k - (j + (isright ? startstr.Length : endstr.Length))));
            }
            return ret;
        }

        /// <summary>
        /// Returns a boxed bool. With a null control it tests this control, using its top-left
        /// corner in screen coordinates, so pt must be a screen point. Otherwise it uses
        /// Ctrl.Location, which is relative to the control's parent.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private object IsPointInControl(Control Ctrl, Point pt)
        {
            bool isInside = false;
            Point loc = Point.Empty;
            if (Ctrl == null)
            {
                Ctrl = this;
                Point pt2 = new Point(0, 0);
                loc = this.PointToScreen(pt2);
            }
            else
            {
                loc = Ctrl.Location;
            }
            // Both edges are inclusive. With loc.X=10 and Width=50, X values from 10 through 60
            // pass, so the far edge is one pixel wider than the client area.
            if ((pt.X < loc.X) || (pt.X > checked(loc.X + Ctrl.Width)) || (pt.Y < loc.Y))
            {
                return isInside;
            }
            if (pt.Y > checked(loc.Y + Ctrl.Height))
            {
                return isInside;
            }
            isInside = true;
            return isInside;
        }

        /// <summary>
        /// Returns defaultValue for null, DBNull, or any value that Convert.ChangeType cannot turn
        /// into the target type. The target type is resolved at run time from a metadata handle,
        /// not from defaultValue's type.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private object ConvertOrDefault(object myobj, object defaultValue)
        {
            object InputValue;
            try
            {
                if (myobj == null || myobj is System.DBNull)
                {
                    InputValue = defaultValue;
                }
                else
                {
                    InputValue = Convert.ChangeType(RuntimeHelpers.GetObjectValue(myobj), Type.GetTypeFromHandle(global::App.Metadata.MetadataResolver.GetTypeHandle(16777240)));
                }
            }
            catch (Exception ex)
            {
                // The VB project-error calls record and then clear the exception, so Err stays
                // clean after a failed conversion is turned into the default.
                ProjectData.SetProjectError(ex);
                InputValue = defaultValue;
                ProjectData.ClearProjectError();
            }
            return InputValue;
        }

        /// <summary>
        /// Parses a "low～high" string split on the full-width tilde, after trimming each side and
        /// stripping trailing ℃. For example, "12℃～25℃" sets Template=12 and CurrentWeather=25.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void ParseTemperatureRange(string Data, ref int Template, ref int CurrentWeather)
        {
            string[] parts;
            parts = Data.Split(new char[] { '～' });
            // Any other part count leaves both ref arguments unchanged. A side that fails TryParse
            // is overwritten with 0, not kept.
            if (parts != null && parts.Length == 2)
            {
                int.TryParse(parts[0].Trim().TrimEnd(new char[] { '℃' }), out Template);
                int.TryParse(parts[1].Trim().TrimEnd(new char[] { '℃' }), out CurrentWeather);
            }
        }

        /// <summary>
        /// Maps a weather code, read through its int value, to a full-size icon. Codes outside the
        /// listed cases keep the initial unknown image.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private Image GetWeatherIcon(Weather weather)
        {
            Image img = Welmero.Components.My.Resources.Resources.w_unknow;
            bool isDaytime = IsDaytime();
            switch ((int)weather)
            {
                case 1:
                    // IIf is an ordinary function, so both the day and night resources are fetched
                    // before one of them is chosen.
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_sun_d, Welmero.Components.My.Resources.Resources.w_sun_n);
                    break;
                case 2:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_cloud_d, Welmero.Components.My.Resources.Resources.w_cloud_n);
                    break;
                case 3:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_shade_d, Welmero.Components.My.Resources.Resources.w_shade_n);
                    break;
                case 4:
                case 8:
                case 9:
                case 10:
                case 22:
                case 23:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_rain_light_d, Welmero.Components.My.Resources.Resources.w_rain_light_n);
                    break;
                case 5:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_thundershower_d, Welmero.Components.My.Resources.Resources.w_thundershower_n);
                    break;
                case 6:
                case 20:
                    img = Welmero.Components.My.Resources.Resources.w_rain_ice;
                    break;
                case 7:
                    // Code 7 takes its image from GetSleetImage instead of a fixed resource.
                    img = (System.Drawing.Image)GetSleetImage();
                    break;
                case 11:
                case 12:
                case 13:
                case 24:
                case 25:
                case 26:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_rain_heavy_d, Welmero.Components.My.Resources.Resources.w_rain_heavy_n);
                    break;
                case 14:
                case 15:
                case 16:
                case 17:
                case 18:
                case 27:
                case 28:
                case 29:
                    img = Welmero.Components.My.Resources.Resources.w_snow;
                    break;
                case 19:
                case 30:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_fog_d, Welmero.Components.My.Resources.Resources.w_fog_n);
                    break;
                case 21:
                case 31:
                case 32:
                    img = Welmero.Components.My.Resources.Resources.w_dust_middle;
                    break;
                case 33:
                    img = Welmero.Components.My.Resources.Resources.w_unknow;
                    break;
            }
            return img;
        }

        /// <summary>
        /// Mirrors GetWeatherIcon case for case, but returns the small _s variant of each resource.
        /// Any change to a code group should be made in both switches.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private Image GetSmallWeatherIcon(Weather weather)
        {
            Image img = Welmero.Components.My.Resources.Resources.w_unknow_s;
            bool isDaytime = IsDaytime();
            switch ((int)weather)
            {
                case 1:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_sun_d_s, Welmero.Components.My.Resources.Resources.w_sun_n_s);
                    break;
                case 2:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_cloud_d_s, Welmero.Components.My.Resources.Resources.w_cloud_n_s);
                    break;
                case 3:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_shade_d_s, Welmero.Components.My.Resources.Resources.w_shade_n_s);
                    break;
                case 4:
                case 8:
                case 9:
                case 10:
                case 22:
                case 23:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_rain_light_d_s, Welmero.Components.My.Resources.Resources.w_rain_light_n_s);
                    break;
                case 5:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_thundershower_d_s, Welmero.Components.My.Resources.Resources.w_thundershower_n_s);
                    break;
                case 6:
                case 20:
                    img = Welmero.Components.My.Resources.Resources.w_rain_ice_s;
                    break;
                case 7:
                    img = (System.Drawing.Image)GetSleetSmallImage();
                    break;
                case 11:
                case 12:
                case 13:
                case 24:
                case 25:
                case 26:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_rain_heavy_d_s, Welmero.Components.My.Resources.Resources.w_rain_heavy_n_s);
                    break;
                case 14:
                case 15:
                case 16:
                case 17:
                case 18:
                case 27:
                case 28:
                case 29:
                    img = Welmero.Components.My.Resources.Resources.w_snow_s;
                    break;
                case 19:
                case 30:
                    img = (System.Drawing.Image)Microsoft.VisualBasic.Interaction.IIf(isDaytime, Welmero.Components.My.Resources.Resources.w_fog_d_s, Welmero.Components.My.Resources.Resources.w_fog_n_s);
                    break;
                case 21:
                case 31:
                case 32:
                    img = Welmero.Components.My.Resources.Resources.w_dust_middle_s;
                    break;
                case 33:
                    img = Welmero.Components.My.Resources.Resources.w_unknow_s;
                    break;
            }
            return img;
        }

        /// <summary>
        /// Counts as daytime only strictly between 06:00 and 18:00 local time. Exactly 06:00:00 or
        /// 18:00:00 returns false.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool IsDaytime()
        {
            DateTime now = DateTime.Now;
            TimeSpan timeOfDay = now.TimeOfDay;
            TimeSpan dayStart = new TimeSpan(06, 0, 0);
            bool afterDayStart = timeOfDay > dayStart;
            // The clock is read a second time for the upper bound. Each comparison therefore uses
            // its own reading of DateTime.Now.
            DateTime dt = DateTime.Now;
            TimeSpan laterTimeOfDay = dt.TimeOfDay;
            TimeSpan dayEnd = new TimeSpan(18, 0, 0);
            if (afterDayStart && laterTimeOfDay < dayEnd)
            {
                return true;
            }
            else
            {
                return false;
            }

        }
    }
}
