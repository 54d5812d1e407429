/*
 * Static helpers that read named child controls of a PkgInfoForm and set properties on buttons,
 * labels, link labels, tool strip items, table layout panels and forms. Every argument is passed
 * as object and cast to its concrete type inside, so a caller first gets a control from a Get
 * method and then passes that object to the matching Set, Add or Remove method. The form instance
 * is the only state involved, and none of these methods stores anything. The same pattern wraps
 * registry key calls, Visual Basic runtime comparison and conversion, and logging. A wrong runtime
 * type throws InvalidCastException at the cast, and a null target throws NullReferenceException at
 * the member access.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Welmero.Components;
using Welmero.CoreFoundation;
using Microsoft.Win32;

namespace Welmero.AppUnion
{

    public partial class PkgInfoForm : tbBaseGuiForm
    {
        /// <summary>
        /// Returns the field typed as object, so the caller gets no compile-time type and must pass
        /// the result only to helpers that expect a Label or Control.
        /// </summary>
        internal static object GetSizeValueLabel1(object form)
        {
            return ((PkgInfoForm)form).lblSizeValue1;
        }

        internal static object GetSizeLabel1(object form)
        {
            return ((PkgInfoForm)form).lblSize1;
        }

        internal static object GetVersionValueLabel1(object form)
        {
            return ((PkgInfoForm)form).lblVersionValue1;
        }

        internal static object GetVersionLabel1(object form)
        {
            return ((PkgInfoForm)form).lblVersion1;
        }

        /// <summary>
        /// Returns the progress bar field without casting it, so the caller needs no knowledge of
        /// its concrete control type.
        /// </summary>
        internal static object GetProgressBar(object form)
        {
            return ((PkgInfoForm)form).pbProgress;
        }

        internal static object GetOpenItunesButton(object form)
        {
            return ((PkgInfoForm)form).btnOpenOniTunes;
        }

        internal static object GetDevice2Button(object form)
        {
            return ((PkgInfoForm)form).btnDevice2;
        }

        /// <summary>
        /// Only the button argument is cast; the badge number is already an int, so no conversion
        /// or range check happens here.
        /// </summary>
        internal static void SetBadgeNumber(object button, int value)
        {
            ((tbButton)button).tbBadgeNumber = value;
        }

        /// <summary>
        /// A null image passes the cast and is stored as null, while a non-Image object throws
        /// InvalidCastException before the property is touched.
        /// </summary>
        internal static void SetIconMouseHoverImage(object button, object image)
        {
            ((tbButton)button).tbIconMouseHover = (Image)image;
        }

        internal static void SetBackgroundImage(object button, object image)
        {
            ((tbButton)button).tbBackgroundImage = (Image)image;
        }

        internal static void SetBackgroundImageState(object button, ImageState value)
        {
            ((tbButton)button).tbBackgroundImageState = value;
        }

        /// <summary>
        /// The text goes through a direct string cast and not a conversion, so a boxed number such
        /// as 5 throws instead of becoming "5"; ToStringValue below does that conversion.
        /// </summary>
        internal static void SetText(object button, object text)
        {
            ((tbButton)button).tbText = (string)text;
        }

        internal static void SetTextAlign(object button, ContentAlignment value)
        {
            ((tbButton)button).tbTextAlign = value;
        }

        internal static void SetToolTip(object button, object text)
        {
            ((tbButton)button).tbToolTip = (string)text;
        }

        /// <summary>
        /// Returns the same kind of field as GetDevice2Button, so both device buttons can be
        /// configured by the same Set helpers.
        /// </summary>
        internal static object GetDevice1Button(object form)
        {
            return ((PkgInfoForm)form).btnDevice1;
        }

        internal static void SetSelectable(object button, bool value)
        {
            ((tbButton)button).Selectable = value;
        }

        internal static void SetAdriftIconWhenHover(object button, bool value)
        {
            ((tbButton)button).tbAdriftIconWhenHover = value;
        }

        internal static void SetIconHoldPlace(object button, bool value)
        {
            ((tbButton)button).tbIconHoldPlace = value;
        }

        /// <summary>
        /// Exposes the shared resource image as object so it can be handed straight to SetIconImage
        /// or the mouse-state icon setters.
        /// </summary>
        internal static object GetIPhoneInstallIcon()
        {
            return Welmero.Components.My.Resources.Resources.PkgInstall_IconiPhone;
        }

        internal static void SetIconImageAlign(object button, ContentAlignment value)
        {
            ((tbButton)button).tbIconImageAlign = value;
        }

        internal static void SetIconMouseDownImage(object button, object image)
        {
            ((tbButton)button).tbIconMouseDown = (Image)image;
        }

        internal static void SetIconMouseLeaveImage(object button, object image)
        {
            ((tbButton)button).tbIconMouseLeave = (Image)image;
        }

        internal static void SetShadowColor(object button, Color value)
        {
            ((tbButton)button).tbShadowColor = value;
        }

        internal static void SetShadowOffset(object button, Point value)
        {
            ((tbButton)button).tbShadowOffset = value;
        }

        internal static void SetShowToolTipOnButton(object button, bool value)
        {
            ((tbButton)button).tbShowToolTipOnButton = value;
        }

        /// <summary>
        /// The split value is cast to string like the text setters, so non-string values throw
        /// rather than being converted.
        /// </summary>
        internal static void SetSplit(object button, object value)
        {
            ((tbButton)button).tbSplit = (string)value;
        }

        internal static void SetTextColor(object button, Color value)
        {
            ((tbButton)button).tbTextColor = value;
        }

        internal static void SetTextFont(object button, object font)
        {
            ((tbButton)button).tbTextFont = (Font)font;
        }

        internal static void SetShadow(object button, bool value)
        {
            ((tbButton)button).tbShadow = value;
        }

        internal static void SetToolTipColor(object button, Color value)
        {
            ((tbButton)button).tbToolTipColor = value;
        }

        /// <summary>
        /// Unlike the tbButton setters, this casts to Control, so it works for labels, panels and
        /// buttons alike.
        /// </summary>
        internal static void SetVisible(object control, bool value)
        {
            ((Control)control).Visible = value;
        }

        /// <summary>
        /// Sets the standard Control AutoSize, which is a different property from the tbAutoSizeEx
        /// set by SetAutoSizeEx.
        /// </summary>
        internal static void SetAutoSize(object button, bool value)
        {
            ((tbButton)button).AutoSize = value;
        }

        internal static object GetMinimizeButton(object form)
        {
            return ((PkgInfoForm)form).btn_minimize;
        }

        /// <summary>
        /// The form argument must be a Form or null; any other object throws at the cast.
        /// </summary>
        internal static void SetBindingForm(object button, object form)
        {
            ((tbButton)button).BindingForm = (Form)form;
        }

        internal static void SetAutoSizeEx(object button, bool value)
        {
            ((tbButton)button).tbAutoSizeEx = value;
        }

        internal static void SetBadgeNumberOffset(object button, Point value)
        {
            ((tbButton)button).tbBadgeNumberOffset = value;
        }

        internal static void SetIconImage(object button, object image)
        {
            ((tbButton)button).tbIconImage = (Image)image;
        }

        internal static void SetIconMore(object button, bool value)
        {
            ((tbButton)button).tbIconMore = value;
        }

        internal static object GetCloseButton(object form)
        {
            return ((PkgInfoForm)form).btn_close;
        }

        internal static void SetPadding(object control, Padding value)
        {
            ((Control)control).Padding = value;
        }

        internal static object GetGridViewPanel(object form)
        {
            return ((PkgInfoForm)form).pnlGridView;
        }

        internal static object GetTableLayoutPanel1(object form)
        {
            return ((PkgInfoForm)form).TableLayoutPanel1;
        }

        /// <summary>
        /// Returns the panel's live collection and not a copy, so styles added through
        /// AddColumnStyle change the panel's layout directly.
        /// </summary>
        internal static object GetColumnStyles(object panel)
        {
            return ((TableLayoutPanel)panel).ColumnStyles;
        }

        /// <summary>
        /// Returns the index the collection assigns, so the first style added to an empty
        /// collection returns 0 and the next returns 1.
        /// </summary>
        internal static int AddColumnStyle(object styles, object style)
        {
            return ((TableLayoutColumnStyleCollection)styles).Add((ColumnStyle)style);
        }

        internal static object GetTableControls(object panel)
        {
            return ((TableLayoutPanel)panel).Controls;
        }

        /// <summary>
        /// Places the control at the given cell, so column 1 and row 0 put it in the second column
        /// of the first row.
        /// </summary>
        internal static void AddControl(object controls, object control, int column, int row)
        {
            ((TableLayoutControlCollection)controls).Add((Control)control, column, row);
        }

        /// <summary>
        /// Returns the live row style collection, which pairs with the column styles when a caller
        /// builds the grid layout.
        /// </summary>
        internal static object GetRowStyles(object panel)
        {
            return ((TableLayoutPanel)panel).RowStyles;
        }

        internal static object GetMinOSVersionValueLabel(object form)
        {
            return ((PkgInfoForm)form).lblMinOSVersionValue;
        }

        internal static object GetDeviceTypeLabel(object form)
        {
            return ((PkgInfoForm)form).lblDeviceType;
        }

        internal static object GetArtistNameLabel(object form)
        {
            return ((PkgInfoForm)form).lblArtistName;
        }

        internal static object GetVersionValueLabel(object form)
        {
            return ((PkgInfoForm)form).lblVersionValue;
        }

        internal static void SetDock(object control, DockStyle value)
        {
            ((Control)control).Dock = value;
        }

        internal static object GetInstallDeviceInfoLabel(object form)
        {
            return ((PkgInfoForm)form).lblInstallDeviceInfo;
        }

        /// <summary>
        /// Casts to tbLabel, so it sets the label's shadow flag and not the tbButton one written by
        /// SetShadow.
        /// </summary>
        internal static void SetLabelShadow(object label, bool value)
        {
            ((tbLabel)label).tbShadow = value;
        }

        internal static object GetMinOSVersionLabel(object form)
        {
            return ((PkgInfoForm)form).lblMinOSVersion;
        }

        internal static object GetDeviceTypeValueLabel(object form)
        {
            return ((PkgInfoForm)form).lblDeviceTypeValue;
        }

        internal static object GetByerValueLabel(object form)
        {
            return ((PkgInfoForm)form).lblByerValue;
        }

        internal static object GetByerLabel(object form)
        {
            return ((PkgInfoForm)form).lblByer;
        }

        internal static object GetArtistNameValueLabel(object form)
        {
            return ((PkgInfoForm)form).lblArtistNameValue;
        }

        internal static object GetTypeValueLabel(object form)
        {
            return ((PkgInfoForm)form).lblTypeValue;
        }

        internal static object GetTypeLabel(object form)
        {
            return ((PkgInfoForm)form).lblType;
        }

        internal static object GetSizeValueLabel(object form)
        {
            return ((PkgInfoForm)form).lblSizeValue;
        }

        internal static object GetSizeLabel(object form)
        {
            return ((PkgInfoForm)form).lblSize;
        }

        internal static object GetIpaNameLabel(object form)
        {
            return ((PkgInfoForm)form).labIPAName;
        }

        internal static object GetVersionLabel(object form)
        {
            return ((PkgInfoForm)form).lblVersion;
        }

        internal static object GetSmallIconPictureBox(object form)
        {
            return ((PkgInfoForm)form).pic_iconSmall;
        }

        internal static object GetLoadingDeviceLabel(object form)
        {
            return ((PkgInfoForm)form).lblLoadingDevice;
        }

        internal static object GetToolStripMenuItem3(object form)
        {
            return ((PkgInfoForm)form).ToolStripMenuItem3;
        }

        internal static object GetToolStripMenuItem2(object form)
        {
            return ((PkgInfoForm)form).ToolStripMenuItem2;
        }

        /// <summary>
        /// These tool strip setters cast to ToolStripItem, so they accept the menu items returned
        /// by the GetToolStripMenuItem methods.
        /// </summary>
        internal static void SetToolStripItemName(object item, object name)
        {
            ((ToolStripItem)item).Name = (string)name;
        }

        internal static void SetToolStripItemSize(object item, Size value)
        {
            ((ToolStripItem)item).Size = value;
        }

        internal static void SetToolStripItemText(object item, object text)
        {
            ((ToolStripItem)item).Text = (string)text;
        }

        internal static object GetToolStripMenuItem4(object form)
        {
            return ((PkgInfoForm)form).ToolStripMenuItem4;
        }

        internal static void SetAnchor(object control, AnchorStyles value)
        {
            ((Control)control).Anchor = value;
        }

        internal static object GetHomeLabel(object form)
        {
            return ((PkgInfoForm)form).lblHome;
        }

        /// <summary>
        /// Requires a LinkLabel, so passing a plain Label from one of the label getters throws
        /// InvalidCastException.
        /// </summary>
        internal static void SetLinkColor(object linkLabel, Color value)
        {
            ((LinkLabel)linkLabel).LinkColor = value;
        }

        /// <summary>
        /// Casts to Label, and because LinkLabel derives from Label this also works for the link
        /// labels returned by GetHomeLabel and GetHelpLabel.
        /// </summary>
        internal static void SetTabStop(object label, bool value)
        {
            ((Label)label).TabStop = value;
        }

        internal static object GetLastClosedTimeLabel(object form)
        {
            return ((PkgInfoForm)form).lblClostTime;
        }

        internal static void SetLabelAutoSize(object label, bool value)
        {
            ((Label)label).AutoSize = value;
        }

        internal static object GetHelpLabel(object form)
        {
            return ((PkgInfoForm)form).lblHelp;
        }

        internal static void SetForeColor(object control, Color value)
        {
            ((Control)control).ForeColor = value;
        }

        internal static void SetLinkBehavior(object linkLabel, LinkBehavior value)
        {
            ((LinkLabel)linkLabel).LinkBehavior = value;
        }

        internal static void SetBackgroundImageLayout(object control, ImageLayout value)
        {
            ((Control)control).BackgroundImageLayout = value;
        }

        /// <summary>
        /// Needs a ContainerControl such as the form itself; a plain control like a label throws at
        /// the cast.
        /// </summary>
        internal static void SetAutoScaleMode(object control, AutoScaleMode value)
        {
            ((ContainerControl)control).AutoScaleMode = value;
        }

        /// <summary>
        /// Casts to tbBaseForm, so only forms deriving from that base accept the rounding value.
        /// </summary>
        internal static void SetFormRoundValue(object form, int value)
        {
            ((tbBaseForm)form).FormRoundValue = value;
        }

        internal static void SetIcon(object form, object icon)
        {
            ((Form)form).Icon = (Icon)icon;
        }

        internal static void SetMinimumSize(object form, Size value)
        {
            ((Form)form).MinimumSize = value;
        }

        /// <summary>
        /// Returns the background resource as object for a caller to assign to the form's
        /// background image.
        /// </summary>
        internal static object GetBackgroundImageResource()
        {
            return Welmero.Components.My.Resources.Resources.PkgInstall_bg;
        }

        /// <summary>
        /// The component must implement ISupportInitialize; EndInit closes the initialization
        /// opened by a matching BeginInit on the same component.
        /// </summary>
        internal static void InvokeEndInit(object component)
        {
            ((ISupportInitialize)component).EndInit();
        }

        /// <summary>
        /// Passing true makes pending layout run at once, while false only re-enables layout and
        /// leaves it for the next layout pass.
        /// </summary>
        internal static void ResumeControlLayout(object control, bool performLayout)
        {
            ((Control)control).ResumeLayout(performLayout);
        }

        /// <summary>
        /// Adding the same handler twice makes it run twice per click, because a multicast delegate
        /// keeps duplicates.
        /// </summary>
        internal static void AddControlClickHandler(object control, object handler)
        {
            ((Control)control).Click += (EventHandler)handler;
        }

        /// <summary>
        /// Removal matches an equal delegate; removing one that was never added leaves the event
        /// unchanged and throws nothing.
        /// </summary>
        internal static void RemoveLinkClickedHandler(object linkLabel, object handler)
        {
            ((LinkLabel)linkLabel).LinkClicked -= (LinkLabelLinkClickedEventHandler)handler;
        }

        internal static void RemoveSizeChangedHandler(object control, object handler)
        {
            ((Control)control).SizeChanged -= (EventHandler)handler;
        }

        internal static void AddLinkClickedHandler(object linkLabel, object handler)
        {
            ((LinkLabel)linkLabel).LinkClicked += (LinkLabelLinkClickedEventHandler)handler;
        }

        /// <summary>
        /// The message goes through a direct string cast before logging, so a non-string argument
        /// throws instead of being converted.
        /// </summary>
        internal static void LogMessage(object message)
        {
            Common.Log((string)message);
        }

        internal static object GetRegistryValue(object key, object name)
        {
            // RegistryKey.GetValue returns null when the named value does not exist, so callers
            // get null rather than an exception for a missing entry.
            return ((RegistryKey)key).GetValue((string)name);
        }

        internal static bool IsNotEqual(object left, object right, bool textCompare)
        {
            // Uses Visual Basic comparison rules, converting mixed operands before comparing them;
            // when textCompare is true, strings differing only in case count as equal, so this
            // returns false.
            return Operators.ConditionalCompareObjectNotEqual(left, right, textCompare);
        }

        internal static object OpenRegistrySubKey(object key, object name, bool writable)
        {
            // Returns null when the subkey does not exist; with writable false the key is
            // read-only, and a later SetValue on it throws.
            return ((RegistryKey)key).OpenSubKey((string)name, writable);
        }

        internal static object ToStringValue(object value)
        {
            // Uses Visual Basic conversion rules, so a boxed int 5 becomes "5", unlike the direct
            // string casts used elsewhere in these helpers.
            return Conversions.ToString(value);
        }

        /// <summary>
        /// The registry value kind is inferred from the runtime type, so a boxed int is stored as a
        /// DWORD and a string as a string value.
        /// </summary>
        internal static void SetRegistryValue(object key, object name, object value)
        {
            ((RegistryKey)key).SetValue((string)name, value);
        }

        /// <summary>
        /// Closing releases the key's handle, so it should come after all reads and writes through
        /// that key object.
        /// </summary>
        internal static void CloseRegistryKey(object key)
        {
            ((RegistryKey)key).Close();
        }

        internal static object CreateRegistrySubKeyWithPermission(object key, object name, RegistryKeyPermissionCheck permissionCheck)
        {
            // CreateSubKey opens the subkey if it already exists and creates it otherwise; the
            // permission check mode controls how access is checked on the returned key.
            return ((RegistryKey)key).CreateSubKey((string)name, permissionCheck);
        }

    }
}
