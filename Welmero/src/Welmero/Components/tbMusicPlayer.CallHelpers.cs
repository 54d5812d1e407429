/*
 * Lets callers act on the player's controls, bars, menu items, delegates and event arguments
 * through values typed only as object. Most methods cast their arguments to a concrete type and
 * then do one thing: set or read one property, attach or detach one handler, or forward one call.
 * A wrong argument type throws InvalidCastException at the cast, and a null control or bar throws
 * NullReferenceException when the member is used. None of the methods keep state, so they can be
 * called in any order.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    public partial class tbMusicPlayer : UserControl
    {
        /// <summary>
        /// Returns the resource image boxed as object, so the caller must cast it back to Image,
        /// for example through SetIconImage.
        /// </summary>
        internal static object GetRadioImage()
        {
            return Welmero.Components.My.Resources.Resources.player_radio;
        }

        /// <summary>
        /// The label argument must be a tbLabel; any other type throws at the cast before the
        /// assignment runs.
        /// </summary>
        internal static void SetShadow(object label, bool value)
        {
            ((tbLabel)label).tbShadow = value;
        }

        internal static void SetShadowColor(object label, Color value)
        {
            ((tbLabel)label).tbShadowColor = value;
        }

        internal static void SetShowScrolling(object label, bool value)
        {
            ((tbLabel)label).tbShowScrolling = value;
        }

        internal static Color GetCornflowerBlue()
        {
            return Color.CornflowerBlue;
        }

        internal static void RefreshLayout(object control)
        {
            ((Control)control).PerformLayout();
        }

        /// <summary>
        /// Attaching the same handler twice subscribes it twice, so it then runs twice per click;
        /// pair each add with a matching RemoveClickHandler.
        /// </summary>
        internal static void AddClickHandler(object control, object handler)
        {
            ((Control)control).Click += (EventHandler)handler;
        }

        /// <summary>
        /// Removing a handler that was never attached leaves the control's handlers unchanged.
        /// </summary>
        internal static void RemoveMouseLeaveHandler(object control, object handler)
        {
            ((Control)control).MouseLeave -= (EventHandler)handler;
        }

        internal static void AddMouseLeaveHandler(object control, object handler)
        {
            ((Control)control).MouseLeave += (EventHandler)handler;
        }

        internal static void RemoveCheckedChangedHandler(object checkBox, object handler)
        {
            ((tbImageCheckBox)checkBox).CheckedChanged -= (EventHandler)handler;
        }

        internal static void RemoveItemClickHandler(object item, object handler)
        {
            ((ToolStripItem)item).Click -= (EventHandler)handler;
        }

        internal static void AddItemClickHandler(object item, object handler)
        {
            ((ToolStripItem)item).Click += (EventHandler)handler;
        }

        internal static void RemoveClickHandler(object control, object handler)
        {
            ((Control)control).Click -= (EventHandler)handler;
        }

        /// <summary>
        /// Delegate.Remove takes out the last occurrence of value. It returns null once nothing is
        /// left, and it returns source unchanged when value is not in its list.
        /// </summary>
        internal static object RemoveDelegate(object source, object value)
        {
            return Delegate.Remove((Delegate)source, (Delegate)value);
        }

        /// <summary>
        /// If either argument is null, the other one is returned. Two delegates of different types
        /// cause an ArgumentException.
        /// </summary>
        internal static object CombineDelegates(object first, object second)
        {
            return Delegate.Combine((Delegate)first, (Delegate)second);
        }

        internal static object GetPauseImage()
        {
            return Welmero.Components.My.Resources.Resources.player_pause;
        }

        /// <summary>
        /// A null value passes the string cast and is stored as null.
        /// </summary>
        internal static void SetPlayTime(object player, object value)
        {
            ((tbMusicPlayer)player).tbPlayTime = (string)value;
        }

        internal static object GetItemText(object item)
        {
            return ((ToolStripItem)item).Text;
        }

        internal static void InvokeUpdate(object player)
        {
            ((tbMusicPlayer)player).UpdateLayout();
        }

        internal static void SetVisible(object control, bool value)
        {
            ((Control)control).Visible = value;
        }

        internal static int GetPlayMinimum(object bar)
        {
            return ((tbControlBar)bar).tbPlayMin;
        }

        internal static int GetDownMaximum(object bar)
        {
            return ((tbControlBar)bar).tbDownMax;
        }

        internal static void SetDownMinimum(object bar, int value)
        {
            ((tbControlBar)bar).tbDownMin = value;
        }

        internal static int GetDownValue(object bar)
        {
            return ((tbControlBar)bar).tbDownValue;
        }

        internal static void SetPlayValue(object bar, int value)
        {
            ((tbControlBar)bar).tbPlayValue = value;
        }

        /// <summary>
        /// string.Concat treats null as empty, so "1:05", " / ", "3:20" gives "1:05 / 3:20", and
        /// null, " / ", "3:20" gives " / 3:20".
        /// </summary>
        internal static object ConcatStrings(object first, object second, object third)
        {
            return string.Concat((string)first, (string)second, (string)third);
        }

        internal static void SetIconImage(object label, object image)
        {
            ((tbLabel)label).tbIconImage = (Image)image;
        }

        internal static int GetTop(object control)
        {
            return ((Control)control).Top;
        }

        /// <summary>
        /// The three Relay methods pass sender through unchanged, so the target method sees the
        /// original sender; a null e passes the cast as null.
        /// </summary>
        internal static void RelaySinglePlayMode(object player, object sender, object e)
        {
            ((tbMusicPlayer)player).SetSinglePlayMode(sender, (EventArgs)e);
        }

        internal static void RelayLoopPlayMode(object player, object sender, object e)
        {
            ((tbMusicPlayer)player).SetLoopPlayMode(sender, (EventArgs)e);
        }

        internal static void RelayRandomPlayMode(object player, object sender, object e)
        {
            ((tbMusicPlayer)player).SetRandomPlayMode(sender, (EventArgs)e);
        }

        internal static void SetButtonState(object player, PlayStatus value)
        {
            ((tbMusicPlayer)player).tbButtonState = value;
        }

        /// <summary>
        /// A null handler throws NullReferenceException here, so callers must check for subscribers
        /// before raising the event.
        /// </summary>
        internal static void RaiseEvent(object handler, object sender, object e)
        {
            ((EventHandler)handler).Invoke(sender, (EventArgs)e);
        }

        internal static bool IsChecked(object checkBox)
        {
            return ((tbImageCheckBox)checkBox).Checked;
        }

        internal static int GetHeight(object control)
        {
            return ((Control)control).Height;
        }

        /// <summary>
        /// Valid only after MoveNextItem has returned true; before the first move or after the end,
        /// the enumerator contract leaves Current undefined.
        /// </summary>
        internal static object GetCurrent(object enumerator)
        {
            return ((IEnumerator)enumerator).Current;
        }

        internal static void DisposeItem(object item)
        {
            ((IDisposable)item).Dispose();
        }

        internal static void SetMenuItemChecked(object item, bool value)
        {
            ((ToolStripMenuItem)item).Checked = value;
        }

        internal static bool IsMenuItemChecked(object item)
        {
            return ((ToolStripMenuItem)item).Checked;
        }

        /// <summary>
        /// Returns false once the enumerator passes its last item, and that is the point where a
        /// loop calling GetCurrent must stop.
        /// </summary>
        internal static bool MoveNextItem(object enumerator)
        {
            return ((IEnumerator)enumerator).MoveNext();
        }

        /// <summary>
        /// Setting true asks the code that raised the event not to go ahead with the pending
        /// action.
        /// </summary>
        internal static void SetCancel(object e, bool value)
        {
            ((CancelEventArgs)e).Cancel = value;
        }

        /// <summary>
        /// The volume is passed on unchanged; no range check happens here.
        /// </summary>
        internal static void SetSystemVolume(int volume)
        {
            VolumeControl.SetVolume(volume);
        }

        internal static void SetRadioTrack(object e, RadioMuisc value)
        {
            ((RadioEventArgs)e).RadioMusic = value;
        }

        internal static void SetArtist(object e, object value)
        {
            ((RadioEventArgs)e).Artist = (string)value;
        }
    }
}
