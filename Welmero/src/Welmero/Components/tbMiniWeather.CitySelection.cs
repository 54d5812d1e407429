/*
 * Lets the user pick a different city in a separate picker form, and supplies static helpers that
 * each cast their object arguments to a concrete WinForms, data, regex or string type and make one
 * call or property access. A click on the address link opens the picker only while cityPicked is
 * true. PositionSelectForm gives the picker an owner, subscribes to its event and places it next
 * to the address label. The picker's event reaches RaiseSelectCity, which uses Invoke to run
 * HandleCitySelected on this control's thread. HandleCitySelected reads the picker's result,
 * raises CitySave, sets cityPicked and passes the name to SetAddressCallback.
 */
namespace Welmero.Components
{
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.ComponentModel;
    using System.Data;
    using System.Drawing;
    using System.Globalization;
    using System.Runtime.CompilerServices;
    using System.Text.RegularExpressions;
    using System.Windows.Forms;
    using Welmero.Components.My;
    using Welmero.Components.My.Resources;

    public partial class tbMiniWeather : UserControl
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void PositionSelectForm(object sender, EventArgs e)
        {
            // The picker is owned by the form that contains this control, so it stays tied to that
            // window.
            SetFormOwner(this.selectCityForm, GetParentForm(this));
            // Removing the handler before adding it keeps exactly one subscription when this runs
            // more than once; without the removal, each run would add another handler and one
            // selection would reach RaiseSelectCity several times.
            this.selectCityForm.SelectCityEventHandler -= new tbSelectOtherForm.SelectCityEventHandlerEventHandler(this.RaiseSelectCity);
            this.selectCityForm.SelectCityEventHandler += new tbSelectOtherForm.SelectCityEventHandlerEventHandler(this.RaiseSelectCity);
            Control lblAddress = this.lblAddress;
            int x = lblAddress.Width;
            // The anchor is the label's bottom-right corner, 7 pixels lower. The checked
            // arithmetic throws OverflowException rather than wrapping.
            int y = checked(lblAddress.Height + 7);
            Point anchor = lblAddress.PointToScreen(new Point(x, y));
            // Subtracting the picker's height puts its bottom edge at the anchor. For example, a
            // 120×20 label at screen (300,500) gives anchor (420,527), and a picker 200 high is
            // placed at (420,327).
            this.selectCityForm.Location = new Point(anchor.X, checked(anchor.Y - this.selectCityForm.Height));
            this.selectCityForm.Visible = true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RaiseSelectCity(object sender, EventArgs e)
        {
            // GetObjectValue returns a reference-type sender unchanged; only a boxed value type
            // would be copied.
            object[] args = new object[]{ RuntimeHelpers.GetObjectValue(sender), e };
            // Invoke runs HandleCitySelected synchronously on the thread that owns this control's
            // handle and blocks the raising thread until it returns, so the label updates it
            // causes happen on the UI thread.
            this.Invoke(new SelectCityDelegate(this.HandleCitySelected), args);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void HandleCitySelected(object sender, EventArgs e)
        {
            // Events raised by anything other than the picker form are ignored.
            var picker = sender as tbSelectOtherForm;
            if (picker == null)
                return;
            // A result other than OK leaves the address unchanged and sets cityPicked to true, so
            // the next link click opens the picker again.
            if (picker.DialogResult != DialogResult.OK)
            {
                this.cityPicked = true;
                return;
            }
            string cityName = picker.GetCityName();
            // An empty name skips CitySave, but it still clears cityPicked and still goes to
            // SetAddressCallback.
            if (cityName.Length > 0)
            {
                // Copying the event to a local makes the null check and the call use the same
                // delegate, even if a subscriber detaches in between.
                CitySaveHandler handler = this.CitySave;
                if (handler != null)
                    handler(cityName);
            }
            // With cityPicked false, OnAddressLinkClicked ignores clicks until something sets the
            // flag back to true.
            this.cityPicked = false;
            this.SetAddressCallback(cityName);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnAddressLinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // Link clicks do nothing unless cityPicked is true.
            if (!this.cityPicked)
                return;
            this.ShowSelectCityForm();
        }

        /// <summary>
        /// Every helper from here on casts its object arguments directly. A wrong type throws
        /// InvalidCastException and a null target throws NullReferenceException. NoInlining keeps
        /// each helper as its own frame in stack traces.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void DisposeObject(object target)
        {
            ((IDisposable)target).Dispose();
        }

        /// <summary>
        /// The owner must be a tbMiniWeather; this and the following Set/Get helpers write or read
        /// its picWeather, flpMain and lblWeather fields.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetWeatherPicture(object owner, object value)
        {
            ((tbMiniWeather)owner).picWeather = (PictureBox)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetMainPanel(object owner, object value)
        {
            ((tbMiniWeather)owner).flpMain = (FlowLayoutPanel)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetWeatherLabel(object owner, object value)
        {
            ((tbMiniWeather)owner).lblWeather = (tbLabel)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetWeatherPicture(object owner)
        {
            return ((tbMiniWeather)owner).picWeather;
        }

        /// <summary>
        /// The standard ISupportInitialize contract expects a matching EndInit on the same object
        /// after initialization.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void BeginInitializeControl(object target)
        {
            ((ISupportInitialize)target).BeginInit();
        }

        /// <summary>
        /// Layout stays suspended until ResumeLayout is called on the same control.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SuspendControlLayout(object target)
        {
            ((Control)target).SuspendLayout();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetAnchor(object target, AnchorStyles value)
        {
            ((Control)target).Anchor = value;
        }

        /// <summary>
        /// Controls that do not support a transparent back colour throw ArgumentException when this
        /// value is assigned to BackColor.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color GetTransparentColor()
        {
            return Color.Transparent;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetBackColor(object target, Color value)
        {
            ((Control)target).BackColor = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLocation(object target, Point value)
        {
            ((Control)target).Location = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPictureTabIndex(object target, int value)
        {
            ((PictureBox)target).TabIndex = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelAutoEllipsis(object target, bool value)
        {
            ((Label)target).AutoEllipsis = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetAddressLink(object owner)
        {
            return ((tbMiniWeather)owner).lblAddress;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelAutoSize(object target, bool value)
        {
            ((Label)target).AutoSize = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetForeColor(object target, Color value)
        {
            ((Control)target).ForeColor = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color GetWhiteColor()
        {
            return Color.White;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLinkColor(object target, Color value)
        {
            ((LinkLabel)target).LinkColor = value;
        }

        /// <summary>
        /// A null value passes the string cast; any other non-string type throws.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlName(object target, object value)
        {
            ((Control)target).Name = (string)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetSize(object target, Size value)
        {
            ((Control)target).Size = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlTabIndex(object target, int value)
        {
            ((Control)target).TabIndex = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelTextAlign(object target, ContentAlignment value)
        {
            ((Label)target).TextAlign = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetMainPanel(object owner)
        {
            return ((tbMiniWeather)owner).flpMain;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetControls(object target)
        {
            return ((Control)target).Controls;
        }

        /// <summary>
        /// Adding a control that already has a parent moves it into this collection.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddControl(object collection, object control)
        {
            ((Control.ControlCollection)collection).Add((Control)control);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetMargin(object target, Padding value)
        {
            ((Control)target).Margin = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetWeatherLabel(object owner)
        {
            return ((tbMiniWeather)owner).lblWeather;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetWeatherLabelAutoSize(object target, bool value)
        {
            ((tbLabel)target).AutoSize = value;
        }

        /// <summary>
        /// This and the next few helpers set tbLabel-specific properties, so the target must be a
        /// tbLabel or a subclass.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetAdriftWhenHover(object target, bool value)
        {
            ((tbLabel)target).tbAdriftWhenHover = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetAutoEllipsisEnabled(object target, bool value)
        {
            ((tbLabel)target).tbAutoEllipsis = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetAutoSizeEnabled(object target, bool value)
        {
            ((tbLabel)target).tbAutoSize = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetImageHidden(object target, bool value)
        {
            ((tbLabel)target).tbHideImage = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetIconImage(object target, object value)
        {
            ((tbLabel)target).tbIconImage = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetShadowEnabled(object target, bool value)
        {
            ((tbLabel)target).tbShadow = value;
        }

        /// <summary>
        /// Alpha is fixed at 255. Each component must be between 0 and 255, or Color.FromArgb
        /// throws ArgumentException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color GetColorFromArgb(int red, int green, int blue)
        {
            return Color.FromArgb(red, green, blue);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetShadowColor(object target, Color value)
        {
            ((tbLabel)target).tbShadowColor = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetScrollingShown(object target, bool value)
        {
            ((tbLabel)target).tbShowScrolling = value;
        }

        /// <summary>
        /// Together with SetAutoScaleMode, these dimensions are the baseline that WinForms scales
        /// the container from.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetAutoScaleDimensions(object target, SizeF value)
        {
            ((ContainerControl)target).AutoScaleDimensions = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetAutoScaleMode(object target, AutoScaleMode value)
        {
            ((ContainerControl)target).AutoScaleMode = value;
        }

        /// <summary>
        /// Removing a handler that was never attached has no effect.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void RemoveMouseMoveHandler(object target, object handler)
        {
            ((Control)target).MouseMove -= (MouseEventHandler)handler;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddMouseMoveHandler(object target, object handler)
        {
            ((Control)target).MouseMove += (MouseEventHandler)handler;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void RemoveLinkClickedHandler(object target, object handler)
        {
            ((LinkLabel)target).LinkClicked -= (LinkLabelLinkClickedEventHandler)handler;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddLinkClickedHandler(object target, object handler)
        {
            ((LinkLabel)target).LinkClicked += (LinkLabelLinkClickedEventHandler)handler;
        }

        /// <summary>
        /// Delegate.Combine returns the other argument when one is null and returns null when both
        /// are.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object CombineDelegates(object first, object second)
        {
            return Delegate.Combine((Delegate)first, (Delegate)second);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static DateTime GetCurrentTime()
        {
            // Returns local time, not UTC.
            return DateAndTime.Now;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void RefreshWeatherView(object owner)
        {
            ((tbMiniWeather)owner).RefreshWeather();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPictureImage(object target, object value)
        {
            ((PictureBox)target).Image = (Image)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetCurrentDateFormat()
        {
            // Follows the culture of the current thread, so day names come out in that language.
            return DateTimeFormatInfo.CurrentInfo;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetDayName2(object format, DayOfWeek day)
        {
            // Returns the full day name for the culture, for example "Monday" in English.
            return ((DateTimeFormatInfo)format).GetDayName(day);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object FormatText(object format, object first, object second)
        {
            // The format may use only {0} and {1}; a higher placeholder index throws
            // FormatException.
            return string.Format((string)format, first, second);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelText(object target, object value)
        {
            ((Label)target).Text = (string)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLinkText(object target, object value)
        {
            ((LinkLabel)target).Text = (string)value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetVisible(object target, bool value)
        {
            ((Control)target).Visible = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Point GetScreenPoint(object target, Point point)
        {
            return ((Control)target).PointToScreen(point);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool HitTestControl(object owner, object control, Point point)
        {
            // The result of IsPointOverControl is cast to bool, so it must be a bool.
            return (bool)((tbMiniWeather)owner).IsPointOverControl((Control)control, point);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsControlVisible(object target)
        {
            return ((Control)target).Visible;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsControlDisposed(object target)
        {
            return ((Control)target).IsDisposed;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ShowControl(object target)
        {
            ((Control)target).Show();
        }

        /// <summary>
        /// Calling OnMouseHover raises the MouseHover event to this control's subscribers as if the
        /// pointer had hovered.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void RaiseMouseHover(object target, object args)
        {
            ((tbMiniWeather)target).OnMouseHover((EventArgs)args);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ReplaceText(object text, object oldValue, object newValue)
        {
            return ((string)text).Replace((string)oldValue, (string)newValue);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object TrimChars(object text, object chars)
        {
            // Only the listed characters are trimmed from both ends; a null or empty array trims
            // white space instead.
            return ((string)text).Trim((char[])chars);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ReplaceRegexMatches(object regex, object input, object replacement)
        {
            // Every match in the input is replaced, not just the first.
            return ((Regex)regex).Replace((string)input, (string)replacement);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetColumns(object table)
        {
            return ((DataTable)table).Columns;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Type GetTypeFromHandle(RuntimeTypeHandle handle)
        {
            // Turns a type handle into its Type object, the same lookup typeof performs.
            return Type.GetTypeFromHandle(handle);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddDataColumn(object columns, object column)
        {
            ((DataColumnCollection)columns).Add((DataColumn)column);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object TrimText(object text)
        {
            return ((string)text).Trim();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int CompareText(object left, object right, bool textCompare)
        {
            // Returns -1, 0 or 1. When textCompare is true the comparison ignores case, and a null
            // string compares as an empty one.
            return Operators.CompareString((string)left, (string)right, textCompare);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object MatchRegex(object regex, object input)
        {
            // When nothing matches, the returned Match has Success set to false rather than being
            // null.
            return ((Regex)regex).Match((string)input);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetGroups(object match)
        {
            return ((Match)match).Groups;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetRowValue(object row, object column, object value)
        {
            ((DataRow)row)[(string)column] = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetCaptureText(object capture)
        {
            // Capture.ToString returns the captured text.
            return ((Capture)capture).ToString();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetGroupByName(object groups, object name)
        {
            // An unknown group name returns a group whose Success is false, not null.
            return ((GroupCollection)groups)[(string)name];
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetRows(object table)
        {
            return ((DataTable)table).Rows;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetNextMatch(object match)
        {
            // Searching continues after the previous match; past the last one the result has
            // Success false.
            return ((Match)match).NextMatch();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsGroupSuccess(object group)
        {
            return ((Group)group).Success;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetDefaultView(object table)
        {
            return ((DataTable)table).DefaultView;
        }

        /// <summary>
        /// The sort string uses DataView syntax, such as a column name followed by ASC or DESC.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetViewSort(object view, object sort)
        {
            ((DataView)view).Sort = (string)sort;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetStringLength(object text)
        {
            return ((string)text).Length;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int IndexOfText(object text, object value, int startIndex)
        {
            // Returns -1 when the value is not found; a startIndex beyond the string's length
            // throws ArgumentOutOfRangeException.
            return ((string)text).IndexOf((string)value, startIndex);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int LastIndexOfText(object text, object value, int startIndex)
        {
            // Searches backward from startIndex toward the start of the string.
            return ((string)text).LastIndexOf((string)value, startIndex);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Point GetLocation(object target)
        {
            return ((Control)target).Location;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetWidth(object target)
        {
            return ((Control)target).Width;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetHeight(object target)
        {
            return ((Control)target).Height;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetProjectError(object exception)
        {
            // Records the exception in the Visual Basic Err object.
            ProjectData.SetProjectError((Exception)exception);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static double RoundValue(double value)
        {
            // Math.Round uses banker's rounding by default: 2.5 becomes 2 and 3.5 becomes 4.
            return Math.Round(value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static double ConvertToDouble(object text)
        {
            // Conversion.Val reads only the leading numeric part and ignores spaces, so "23.5C"
            // gives 23.5 and "abc" gives 0.
            return Conversion.Val((string)text);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static char GetCharAt(object text, int index)
        {
            // An index outside the string throws IndexOutOfRangeException.
            return ((string)text)[index];
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetCharCode(char value)
        {
            // Strings.Asc returns the character's code in the current code page, so codes above
            // 127 depend on that code page.
            return Strings.Asc(value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatText(object first, object second)
        {
            // string.Concat treats a null argument as empty.
            return string.Concat((string)first, (string)second);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetSunImage()
        {
            // Returns the sun_d image from the assembly's resources.
            return Welmero.Components.My.Resources.Resources.sun_d;
        }
    }
}
