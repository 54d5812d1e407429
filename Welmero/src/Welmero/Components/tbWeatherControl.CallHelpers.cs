/*
 * Static forwarding helpers for the partial weather control; each takes its arguments as object,
 * casts them to the concrete type, and makes one framework or instance call on the control, a
 * form, a font, a graphics object, a thread or a data object. Results that are reference types
 * come back as object, so callers must cast them again. Because these helpers sit inside the
 * class, they can reach protected members such as SetStyle, DoubleBuffered and OnMouseHover on any
 * tbWeatherControl instance passed in. NoInlining keeps every helper as a separate call instead of
 * letting the JIT merge its body into the caller.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.Devices;

namespace Welmero.Components
{
	public partial class tbWeatherControl : Control
	{
		/// <summary>
		/// Reads one character by position; a non-string argument throws InvalidCastException, and
		/// an index outside 0 to Length-1 throws IndexOutOfRangeException, so "abc" with index 1
		/// gives 'b' and index 3 throws.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static char GetCharAt(object text, int index)
		{
			return ((string)text)[index];
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConvertCharToString(char value)
		{
			// Gives a one-character string, such as "b" for 'b', boxed as object; the caller must
			// cast it back to string.
			return Conversions.ToString(value);
		}

		/// <summary>
		/// Invalidate only marks the whole client area dirty; the repaint runs later, when the
		/// paint message is processed, not during this call.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RedrawControl(object control)
		{
			((Control)control).Invalidate();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetTextLength(object text)
		{
			// A null string passes the cast but throws NullReferenceException here.
			return ((string)text).Length;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ReloadWeatherData(object control)
		{
			((tbWeatherControl)control).RefreshWeather();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Weather GetWeatherValue(object control)
		{
			// Reads the stored Weather value directly, with no refresh or filtering.
			return ((tbWeatherControl)control).tbWeatherValue;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ApplyWeatherFilter(object control, Weather weather)
		{
			return ((tbWeatherControl)control).FilterWeather(weather);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object FormatText(object format, object arg)
		{
			// Only placeholder {0} has an argument, so a format with {1} or higher throws
			// FormatException; "{0}°" with 25 gives "25°".
			return string.Format((string)format, arg);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCurrentDateTimeFormat()
		{
			// Reflects the culture of the calling thread at the moment of the call, so the same
			// code can give different day names on threads with different cultures.
			return DateTimeFormatInfo.CurrentInfo;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RecordProjectError(object ex)
		{
			// Records the exception in the Visual Basic Err state; ResetProjectError below clears
			// it again, and the two are normally paired around a handled exception.
			ProjectData.SetProjectError((Exception)ex);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ResetProjectError()
		{
			ProjectData.ClearProjectError();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetLocalizedDayName(object formatInfo, DayOfWeek day)
		{
			// Returns the full localized name of the day, for example "Monday" for
			// DayOfWeek.Monday under an English culture.
			return ((DateTimeFormatInfo)formatInfo).GetDayName(day);
		}

		/// <summary>
		/// SetStyle is protected, so it can be called only from code inside the control class, such
		/// as this helper.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ApplyControlStyle(object control, ControlStyles style, bool value)
		{
			((tbWeatherControl)control).SetStyle(style, value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color MakeColorRgb(int red, int green, int blue)
		{
			// Alpha is fixed at 255 (opaque); any component outside 0 to 255 throws
			// ArgumentException.
			return Color.FromArgb(red, green, blue);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color GetTransparentColor()
		{
			return Color.Transparent;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ApplyBackColor(object control, Color color)
		{
			((Control)control).BackColor = color;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color GetWhiteColor()
		{
			return Color.White;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color MakeColorArgb(int alpha, int red, int green, int blue)
		{
			// Alpha comes first, so (128, 255, 0, 0) is half-transparent red; every argument must
			// lie in 0 to 255.
			return Color.FromArgb(alpha, red, green, blue);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static DateTime GetCurrentTime()
		{
			// Local time, not UTC.
			return DateTime.Now;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetDoubleBufferEnabled(object control, bool value)
		{
			((tbWeatherControl)control).DoubleBuffered = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void UpdateWeatherLayout(object control)
		{
			((tbWeatherControl)control).RecalculateLayout();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetControlSize(object control, Size size)
		{
			((Control)control).Size = size;
		}

		/// <summary>
		/// ClientRectangle excludes the border and starts at (0, 0), so it is in client
		/// coordinates.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Rectangle GetClientBounds(object control)
		{
			return ((Control)control).ClientRectangle;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static double RoundValue(double value)
		{
			// Math.Round with no mode rounds halves to the even neighbour, so 2.5 gives 2 and 3.5
			// gives 4.
			return Math.Round(value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Padding GetPaddingValue(object control)
		{
			return ((Control)control).Padding;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ResetLayoutState(object control)
		{
			((tbWeatherControl)control).ResetLayout();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object CreateDrawingSurface(object control)
		{
			// The caller owns the returned Graphics and must dispose it, for example through
			// DisposeObject below.
			return ((Control)control).CreateGraphics();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object LoadWeatherIcon(object control)
		{
			return ((tbWeatherControl)control).GetWeatherImage();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static SizeF MeasureTextSize(object graphics, object text, object font)
		{
			// The returned size is in the units of the Graphics passed in and includes some
			// padding that MeasureString adds around the text.
			return ((Graphics)graphics).MeasureString((string)text, (Font)font);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object BuildCityLabel(object control)
		{
			return ((tbWeatherControl)control).GetCityText();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ToDisplayString(object value)
		{
			return Conversions.ToString(value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetFontHeight(object font)
		{
			// Font.Height is the line spacing in pixels, which is usually larger than the em size.
			return ((Font)font).Height;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDateText(object control)
		{
			return ((tbWeatherControl)control).tbDateString;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Point ComputeTextPosition(object graphics, Rectangle rect, object text, object font, ContentAlignment textAlign)
		{
			// Casts the arguments and forwards them to GetStringLocation, whose result is the
			// point where the text should be drawn inside rect.
			return GetStringLocation((Graphics)graphics, rect, (string)text, (Font)font, textAlign);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ClearImageCache(object cache)
		{
			((Dictionary<string, Image>)cache).Clear();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetArrayEnumerator(object array)
		{
			// GetArrayEnumerator, AdvanceEnumerator and GetEnumeratorCurrent form one loop: get
			// the enumerator, call MoveNext, and read Current only while MoveNext has just
			// returned true.
			return ((Array)array).GetEnumerator();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetEnumeratorCurrent(object enumerator)
		{
			// Reading Current before the first MoveNext, or after MoveNext returned false, throws
			// InvalidOperationException for an array enumerator.
			return ((IEnumerator)enumerator).Current;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool AdvanceEnumerator(object enumerator)
		{
			// Returns false once the array is exhausted, and right away for an empty array.
			return ((IEnumerator)enumerator).MoveNext();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DisposeObject(object disposable)
		{
			((IDisposable)disposable).Dispose();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPaintGraphics(object e)
		{
			// This Graphics belongs to the paint event and must not be disposed by the handler.
			return ((PaintEventArgs)e).Graphics;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ApplySmoothingMode(object graphics, SmoothingMode mode)
		{
			((Graphics)graphics).SmoothingMode = mode;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void PaintWeatherPanel(object control, object graphics)
		{
			((tbWeatherControl)control).DrawWeatherPanel((Graphics)graphics);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void PaintTemperatureText(object control, object graphics)
		{
			((tbWeatherControl)control).DrawTemperature((Graphics)graphics);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Point GetCursorScreenPosition()
		{
			// The cursor position is in screen coordinates; ConvertPointToClient below turns it
			// into control coordinates for hit-testing.
			return Cursor.Position;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object FindItemAtPoint(object control, Rectangle rect, Point point)
		{
			// Casts and forwards to HitTestItem with the given rectangle and point; the result is
			// returned as object.
			return ((tbWeatherControl)control).HitTestItem(rect, point);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool ToBooleanValue(object value)
		{
			// Visual Basic conversion: any nonzero number gives true, strings "True" and "False"
			// are parsed, and other strings throw InvalidCastException.
			return Conversions.ToBoolean(value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsControlVisible(object control)
		{
			return ((Control)control).Visible;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Point GetSelectCityFormOffset(object control)
		{
			// The stored offset, in control coordinates; ConvertPointToScreen can turn it into a
			// screen position for placing the city form.
			return ((tbWeatherControl)control).tbSelectCityFormOffset;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Point ConvertPointToScreen(object control, Point point)
		{
			return ((Control)control).PointToScreen(point);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetMyComputer()
		{
			// GetMyComputer, GetComputerScreen and GetScreenWorkingArea chain together: computer
			// object, then its screen, then that screen's usable area.
			return App.MyServices.MyProject.Computer;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetComputerScreen(object computer)
		{
			return ((Computer)computer).Screen;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Rectangle GetScreenWorkingArea(object screen)
		{
			// WorkingArea is the desktop area minus taskbars and docked bars, in screen
			// coordinates.
			return ((Screen)screen).WorkingArea;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlWidth(object control)
		{
			return ((Control)control).Width;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetFormLocation(object form, Point location)
		{
			((Form)form).Location = location;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ShowControl(object control)
		{
			((Control)control).Show();
		}

		/// <summary>
		/// OnMouseHover is protected, so raising the event from outside has to go through a helper
		/// inside the class.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RaiseMouseHover(object control, object e)
		{
			((tbWeatherControl)control).OnMouseHover((EventArgs)e);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Point ConvertPointToClient(object control, Point point)
		{
			// Converts a screen point, such as the one from GetCursorScreenPosition, into
			// coordinates relative to this control.
			return ((Control)control).PointToClient(point);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetControlCursor(object control, object cursor)
		{
			((Control)control).Cursor = (Cursor)cursor;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetAddressFont(object control)
		{
			return ((tbWeatherControl)control).tbAddressFont;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetFontFamily(object font)
		{
			return ((Font)font).FontFamily;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static float GetFontSize(object font)
		{
			// Size is in the font's own unit, which is not always points.
			return ((Font)font).Size;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetAddressFont(object control, object font)
		{
			((tbWeatherControl)control).tbAddressFont = (Font)font;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void OpenSelectCityForm(object control)
		{
			((tbWeatherControl)control).ShowSelectCityForm();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetControlVisible(object control, bool value)
		{
			((Control)control).Visible = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetListCount(object list)
		{
			return ((List<string>)list).Count;
		}

		/// <summary>
		/// Adding the same handler twice makes it run twice per click; RemoveItemClickHandler must
		/// get an equal delegate to undo one subscription.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddItemClickHandler(object item, object handler)
		{
			((ToolStripItem)item).Click += (EventHandler)handler;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int AddToolStripItem(object items, object item)
		{
			// Returns the index at which the item was added.
			return ((ToolStripItemCollection)items).Add((ToolStripItem)item);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RemoveItemClickHandler(object item, object handler)
		{
			((ToolStripItem)item).Click -= (EventHandler)handler;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetToolStripItems(object toolStrip)
		{
			return ((ToolStrip)toolStrip).Items;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RemoveDropDownClosedHandler(object dropDown, object handler)
		{
			((ToolStripDropDown)dropDown).Closed -= (ToolStripDropDownClosedEventHandler)handler;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RemoveVisibleChangedHandler(object control, object handler)
		{
			((Control)control).VisibleChanged -= (EventHandler)handler;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddVisibleChangedHandler(object control, object handler)
		{
			((Control)control).VisibleChanged += (EventHandler)handler;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsDropDownVisible(object dropDown)
		{
			return ((ToolStripDropDown)dropDown).Visible;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object TrimText(object text)
		{
			// Removes leading and trailing white space only; "  Paris " gives "Paris".
			return ((string)text).Trim();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ApplyCityName(object control, object city)
		{
			((tbWeatherControl)control).ChangeCity((string)city);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetRuntimeObjectValue(object value)
		{
			// For a boxed value type this returns a new boxed copy, so later changes through one
			// reference do not show in the other; references pass through unchanged.
			return RuntimeHelpers.GetObjectValue(value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object BeginInvokeDelegate(object control, object method, object args)
		{
			// Queues the delegate to the control's UI thread and returns an IAsyncResult at once;
			// it throws InvalidOperationException if the control's handle has not been created.
			return ((Control)control).BeginInvoke((Delegate)method, (object[])args);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static DialogResult GetDialogResult(object form)
		{
			// Read after the form closes to tell an accepted selection from a cancelled one.
			return ((Form)form).DialogResult;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetSelectedCity(object form)
		{
			return ((tbSelectOtherForm)form).City;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void InvokeCitySave(object handler, object city)
		{
			((CitySaveHandler)handler).Invoke((string)city);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetImageWidth(object image)
		{
			return ((Image)image).Width;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetImageHeight(object image)
		{
			return ((Image)image).Height;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static FontStyle GetFontStyle(object font)
		{
			// Returned as FontStyle; AddTextToPath takes the style as an int, so callers cast it.
			return ((Font)font).Style;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddTextToPath(object path, object text, object family, int style, float emSize, PointF origin, object format)
		{
			((GraphicsPath)path).AddString((string)text, (FontFamily)family, style, emSize, origin, (StringFormat)format);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DrawOutlinePath(object graphics, object pen, object path)
		{
			((Graphics)graphics).DrawPath((Pen)pen, (GraphicsPath)path);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DisposePen(object pen)
		{
			((Pen)pen).Dispose();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DisposePath(object path)
		{
			((GraphicsPath)path).Dispose();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetPenLineJoin(object pen, LineJoin lineJoin)
		{
			((Pen)pen).LineJoin = lineJoin;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DisposeBrush(object brush)
		{
			((Brush)brush).Dispose();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DrawTextString(object graphics, object text, object font, object brush, PointF point)
		{
			((Graphics)graphics).DrawString((string)text, (Font)font, (Brush)brush, point);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static PointF ConvertToPointF(Point point)
		{
			// Implicit widening conversion: (3, 4) becomes (3.0f, 4.0f) with no rounding.
			return point;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void PaintShadowText(object graphics, PointF location, object text, ContentAlignment align, object font, Color foreColor, bool shadow, Color shadowColor, PointF offset)
		{
			// Casts and forwards to DrawShadowString; shadow, shadowColor and offset are passed
			// through unchanged.
			DrawShadowString((Graphics)graphics, location, (string)text, align, (Font)font, foreColor, shadow, shadowColor, offset);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object BuildSelectedCityKey(object control)
		{
			return ((tbWeatherControl)control).GetCityKey();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void PaintOutlinedText(object graphics, PointF location, object text, ContentAlignment align, object font, Color foreColor, Color penColor, float penWidth, float penStep, bool shadow, Color shadowColor, PointF offset)
		{
			// Casts and forwards to DrawPathString with the pen and shadow settings unchanged.
			DrawPathString((Graphics)graphics, location, (string)text, align, (Font)font, foreColor, penColor, penWidth, penStep, shadow, shadowColor, offset);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Rectangle ComputeDrawRectangle(Rectangle rect, object image, ImageSizeMode sizeMode)
		{
			// ComputeDrawRectangle and ComputeImageRectangle both pass through to layout helpers
			// that size an image by sizeMode; one gives the target rectangle and the other the
			// image rectangle.
			return GetDrawRect(rect, (Image)image, sizeMode);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Rectangle ComputeImageRectangle(Rectangle rect, object image, ImageSizeMode sizeMode)
		{
			return GetImageRect(rect, (Image)image, sizeMode);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DrawImageInRect(object graphics, object image, Rectangle destRect, Rectangle srcRect, GraphicsUnit unit)
		{
			((Graphics)graphics).DrawImage((Image)image, destRect, srcRect, unit);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsThreadAlive(object thread)
		{
			// True from Start until the thread's method returns.
			return ((Thread)thread).IsAlive;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void StartThread(object thread, object parameter)
		{
			((Thread)thread).Start(parameter);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetLowTemperature(object data)
		{
			// Copies only LowTemperature from the data object; SetTemperature below stores it on
			// the control.
			return ((tbWeatherData)data).LowTemperature;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTemperature(object control, int value)
		{
			((tbWeatherControl)control).tbTemperature = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Weather GetAirValue(object data)
		{
			// The data object's AirValue is a Weather; SetWeatherValue stores such a value on the
			// control.
			return ((tbWeatherData)data).AirValue;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetWeatherValue(object control, Weather value)
		{
			((tbWeatherControl)control).tbWeatherValue = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetAddress(object control, object address)
		{
			((tbWeatherControl)control).tbAddress = (string)address;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int CompareStrings(object left, object right, bool textCompare)
		{
			// Returns negative, zero or positive; textCompare true ignores case, and a null string
			// counts as empty, so null and "" compare equal.
			return Operators.CompareString((string)left, (string)right, textCompare);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object LookupWeatherByCity(object control, object city)
		{
			// Casts the city and forwards to BuildWeatherTable, returning its result as object.
			return ((tbWeatherControl)control).BuildWeatherTable((string)city);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetDataRowCount(object rows)
		{
			// The number of rows in the collection; zero for an empty table.
			return ((DataRowCollection)rows).Count;
		}
	}
}
