/*
 * Raises the player's track-changed, like and dislike events from the shared radioId, radioTitle
 * and radioArtist fields, and provides internal static helpers that read or write the player's
 * child-control fields and set properties on WinForms controls, tbButton, tbRadioButtonEx and
 * ISupportInitialize components. Helpers that take a target or value as object cast it inside, so
 * a wrong type fails with InvalidCastException when called rather than at compile time. A null
 * value cast to a reference type passes and is stored as null, while a null target throws
 * NullReferenceException. The Assign and Get helpers share the same instance fields, so a Get
 * returns whatever was last written there. Disposal runs through DisposeContainer into the
 * instance DisposeBase, because base.Dispose can only be reached from an instance member.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace Welmero.Components
{
	public partial class tbMusicPlayer : UserControl
	{
		
		/// <summary>
		/// Raises RadioChangeSateEvent with the current song and artist. RadioMusic keeps the value
		/// the RadioEventArgs constructor takes from radioId, while the like and dislike
		/// raisers overwrite it. NoInlining on this method and on the helpers below keeps each one
		/// a separate call frame, so it still shows in stack traces.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private void RaiseTrackChanged(object sender, System.EventArgs e)
		{
			// A new args object is built on every raise, so a subscriber that changes it affects
			// only the later handlers of this one raise, never a later event.
			RadioEventArgs srradio = new RadioEventArgs(radioId);
			// Title and artist are read from the fields at the moment of raising, so subscribers
			// see the track that was current when the event fired, not when they handle it.
			SetRadioEventSong(srradio, radioTitle);
			srradio.Artist = radioArtist;
			// Copying the delegate to a local before the null check means a subscriber removed on
			// another thread between the check and the call cannot turn the call into a
			// NullReferenceException.
			EventHandler<RadioEventArgs> handler = RadioChangeSateEvent;
			// With no subscribers the event field is null and nothing is raised.
			if (handler != null)
			{
				// Handlers run synchronously on the raising thread in subscription order; an
				// exception from one propagates out of this method and the remaining handlers do
				// not run.
				handler(this, srradio);
			}
		}
		
		/// <summary>
		/// Raises RadioLiked for the current song and artist.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private void RaiseLikeEvent(object sender, System.EventArgs e)
		{
			// Builds the args the same way as the track-changed raiser, so a liked event carries
			// the same title and artist a track-changed event would carry at that moment.
			RadioEventArgs srradio = new RadioEventArgs(radioId);
			SetRadioEventSong(srradio, radioTitle);
			// Artist goes through SetRadioEventArtist here, while the track-changed and dislike
			// raisers assign Artist directly.
			SetRadioEventArtist(srradio, radioArtist);
			// Overrides the value taken from radioId, so subscribers always see Like here,
			// whatever the current mode.
			srradio.RadioMusic = RadioMuisc.Like;
			// Same local copy as in the track-changed raiser, for the same reason.
			EventHandler<RadioEventArgs> handler = RadioLiked;
			if (handler != null)
			{
				handler(this, srradio);
			}
		}
		
		/// <summary>
		/// 不喜欢播放的歌曲
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		private void RaiseDislikeEvent(object sender, System.EventArgs e)
		{
			// Mirrors the like raiser but reports through RadioDisliked, so subscribers tell like
			// from dislike both by the event and by RadioMusic.
			RadioEventArgs srradio = new RadioEventArgs(radioId);
			SetRadioEventSong(srradio, radioTitle);
			srradio.Artist = radioArtist;
			// Replaces the constructor's value so this event always reports Dislike, whatever
			// radioId holds.
			srradio.RadioMusic = RadioMuisc.Dislike;
			EventHandler<RadioEventArgs> handler = RadioDisliked;
			if (handler != null)
			{
				handler(this, srradio);
			}
		}
		
		/// <summary>
		/// Casting null to an interface yields null, so a null target throws NullReferenceException
		/// on Dispose, and a non-disposable target throws InvalidCastException.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void DisposeObject(object target)
		{
			((IDisposable)target).Dispose();
		}
		
		/// <summary>
		/// Routes through the instance DisposeBase, because a static method has no base to call;
		/// container must be a tbMusicPlayer. In the standard dispose pattern, disposing is true
		/// for an explicit Dispose and false on the finalizer path.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void DisposeContainer(object container, bool disposing)
		{
			((tbMusicPlayer)container).DisposeBase(disposing);
		}
		
		/// <summary>
		/// Exists only to reach the UserControl implementation of Dispose(bool) from the static
		/// helper above.
		/// </summary>
		private void DisposeBase(bool disposing)
		{
			// For a WinForms control, Dispose(true) also disposes the controls in its Controls
			// collection.
			base.Dispose(disposing);
		}
		
		/// <summary>
		/// Only stores the field; it does not add the label to any Controls collection or change
		/// its layout. GetTimeLabel reads back the same field.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignTimeLabel(object player, object value)
		{
			((tbMusicPlayer)player).lblTime = (Label)value;
		}
		
		/// <summary>
		/// GetControlPanel reads back the pnlControl field written here.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignControlPanel(object player, object value)
		{
			((tbMusicPlayer)player).pnlControl = (Panel)value;
		}
		
		/// <summary>
		/// GetNextButton reads back btnNext; assigning the field does not attach any click handler.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignNextButton(object player, object value)
		{
			((tbMusicPlayer)player).btnNext = (tbButton)value;
		}
		
		/// <summary>
		/// GetMiniPanel returns the same pnlMINI field.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignMiniPanel(object player, object value)
		{
			((tbMusicPlayer)player).pnlMINI = (Panel)value;
		}
		
		/// <summary>
		/// GetLrcPanel returns the same pnlLRC field.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignLrcPanel(object player, object value)
		{
			((tbMusicPlayer)player).pnlLRC = (Panel)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignLrcLabel(object player, object value)
		{
			((tbMusicPlayer)player).LrcLabel = (Label)value;
		}
		
		/// <summary>
		/// value must be a tbRadioButtonEx or null, otherwise the cast throws.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignLrcRadio(object player, object value)
		{
			((tbMusicPlayer)player).LrcRadioButton = (tbRadioButtonEx)value;
		}
		
		/// <summary>
		/// GetPlayStyleMenu returns the same mnuPlayStyle field.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignPlayStyleMenu(object player, object value)
		{
			((tbMusicPlayer)player).mnuPlayStyle = (ContextMenuStrip)value;
		}
		
		/// <summary>
		/// Assigning tsmiSingle, tsmiLoop or tsmiRandom only fills the field; it does not add the
		/// item to mnuPlayStyle.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignSingleItem(object player, object value)
		{
			((tbMusicPlayer)player).tsmiSingle = (ToolStripMenuItem)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignLoopItem(object player, object value)
		{
			((tbMusicPlayer)player).tsmiLoop = (ToolStripMenuItem)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignRandomItem(object player, object value)
		{
			((tbMusicPlayer)player).tsmiRandom = (ToolStripMenuItem)value;
		}
		
		/// <summary>
		/// GetVoicePicture returns the same picVoice field.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignVoicePicture(object player, object value)
		{
			((tbMusicPlayer)player).picVoice = (PictureBox)value;
		}
		
		/// <summary>
		/// GetRadioPanel returns the same pnlRadio field.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignRadioPanel(object player, object value)
		{
			((tbMusicPlayer)player).pnlRadio = (Panel)value;
		}
		
		/// <summary>
		/// Like the other button assigners, this fills the field only; placement and handlers are
		/// set elsewhere.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignDeleteButton(object player, object value)
		{
			((tbMusicPlayer)player).btnDel = (tbButton)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignLoveButton(object player, object value)
		{
			((tbMusicPlayer)player).btnLove = (tbButton)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignDownloadButton(object player, object value)
		{
			((tbMusicPlayer)player).btnDownload = (tbButton)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignPlayStyleButton(object player, object value)
		{
			((tbMusicPlayer)player).btnPlayStyle = (tbButton)value;
		}
		
		/// <summary>
		/// value must be a tbControlBar or null.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignVoiceBar(object player, object value)
		{
			((tbMusicPlayer)player).proVoice = (tbControlBar)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AssignTitleLabel(object player, object value)
		{
			((tbMusicPlayer)player).lblTitle = (tbLabel)value;
		}
		
		/// <summary>
		/// WinForms counts nested SuspendLayout calls, so layout stays suspended until a matching
		/// ResumeLayout is made for each call.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SuspendControlLayout(object control)
		{
			((Control)control).SuspendLayout();
		}
		
		/// <summary>
		/// Returned as object, so callers cast it back before using control members.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetPlayStyleMenu(object player)
		{
			return ((tbMusicPlayer)player).mnuPlayStyle;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetVoicePicture(object player)
		{
			return ((tbMusicPlayer)player).picVoice;
		}
		
		/// <summary>
		/// By the ISupportInitialize contract, each BeginInit should be matched by an EndInit on
		/// the same component once its properties are set.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void BeginInitComponent(object component)
		{
			((System.ComponentModel.ISupportInitialize)component).BeginInit();
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetRadioPanel(object player)
		{
			return ((tbMusicPlayer)player).pnlRadio;
		}
		
		/// <summary>
		/// Setting Anchor resets Dock to None, because a WinForms control uses one or the other.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlAnchor(object control, System.Windows.Forms.AnchorStyles value)
		{
			((Control)control).Anchor = value;
		}
		
		/// <summary>
		/// The ellipsis appears only when the text is wider than the label, which requires the
		/// label not to grow to fit its text.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetLabelAutoEllipsis(object label, bool value)
		{
			((Label)label).AutoEllipsis = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetTimeLabel(object player)
		{
			return ((tbMusicPlayer)player).lblTime;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static System.Drawing.Color GetWhiteColor()
		{
			return System.Drawing.Color.White;
		}
		
		/// <summary>
		/// Location is in the parent's client coordinates, so the same Point lands differently
		/// under different parents.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlLocation(object control, System.Drawing.Point value)
		{
			((Control)control).Location = value;
		}
		
		/// <summary>
		/// value must be a string or null; the Name is the key the Controls collection uses for
		/// lookups by name.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlName(object control, object value)
		{
			((Control)control).Name = (string)value;
		}
		
		/// <summary>
		/// Size includes borders and any non-client area, not only the client area.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlSize(object control, System.Drawing.Size value)
		{
			((Control)control).Size = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetLabelTextAlign(object label, System.Drawing.ContentAlignment value)
		{
			((Label)label).TextAlign = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetControlPanel(object player)
		{
			return ((tbMusicPlayer)player).pnlControl;
		}
		
		/// <summary>
		/// Reads the player_control_bg image from the assembly's resources, returned as object so
		/// SetControlBackgroundImage can take it.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetPlayerControlBackground()
		{
			return Welmero.Components.My.Resources.Resources.player_control_bg;
		}
		
		/// <summary>
		/// A null value clears the background image.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlBackgroundImage(object control, object value)
		{
			((Control)control).BackgroundImage = (System.Drawing.Image)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetPlayButton(object player)
		{
			return ((tbMusicPlayer)player).btnPlay;
		}
		
		/// <summary>
		/// collection must be a Control.ControlCollection, such as the one GetControlCollection
		/// returns. Adding reparents the control, and a control added later sits behind earlier
		/// siblings where they overlap.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AddControlToCollection(object collection, object control)
		{
			((Control.ControlCollection)collection).Add((Control)control);
		}
		
		/// <summary>
		/// Returns the live collection, so controls added through it show up under this control at
		/// once.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetControlCollection(object control)
		{
			return ((Control)control).Controls;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetPrevButton(object player)
		{
			return ((tbMusicPlayer)player).btnPrev;
		}
		
		/// <summary>
		/// Together with SetControlBackColor this gives see-through backgrounds; WinForms rejects
		/// Transparent on controls that do not support a transparent back colour.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static System.Drawing.Color GetTransparentColor()
		{
			return System.Drawing.Color.Transparent;
		}
		
		/// <summary>
		/// Throws ArgumentException when the colour is transparent and the control does not support
		/// a transparent back colour.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlBackColor(object control, System.Drawing.Color value)
		{
			((Control)control).BackColor = value;
		}
		
		/// <summary>
		/// value must be a Form or null; the cast fails for any other control type.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonBindingForm(object button, object value)
		{
			((tbButton)button).BindingForm = (Form)value;
		}
		
		/// <summary>
		/// Margin is space outside the control kept from its neighbours; Padding below is space
		/// inside its bounds.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlMargin(object control, System.Windows.Forms.Padding value)
		{
			((Control)control).Margin = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlPadding(object control, System.Windows.Forms.Padding value)
		{
			((Control)control).Padding = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonSelectable(object button, bool value)
		{
			((tbButton)button).Selectable = value;
		}
		
		/// <summary>
		/// WinForms throws ArgumentOutOfRangeException for a negative TabIndex.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlTabIndex(object control, int value)
		{
			((Control)control).TabIndex = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonAdriftIconWhenHover(object button, bool value)
		{
			((tbButton)button).tbAdriftIconWhenHover = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonAutoSize(object button, bool value)
		{
			((tbButton)button).tbAutoSize = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonAutoSizeEx(object button, bool value)
		{
			((tbButton)button).tbAutoSizeEx = value;
		}
		
		/// <summary>
		/// Takes a plain int; the button's handling of zero or negative numbers is up to tbButton.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonBadgeNumber(object button, int value)
		{
			((tbButton)button).tbBadgeNumber = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonBadgeNumberOffset(object button, System.Drawing.Point value)
		{
			((tbButton)button).tbBadgeNumberOffset = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconHoldPlace(object button, bool value)
		{
			((tbButton)button).tbIconHoldPlace = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconImageAlign(object button, System.Drawing.ContentAlignment value)
		{
			((tbButton)button).tbIconImageAlign = value;
		}
		
		/// <summary>
		/// The icon setters all cast value to System.Drawing.Image, so a non-image throws and null
		/// stores no image.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconMouseDown(object button, object value)
		{
			((tbButton)button).tbIconMouseDown = (System.Drawing.Image)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconMouseHover(object button, object value)
		{
			((tbButton)button).tbIconMouseHover = (System.Drawing.Image)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconMouseLeave(object button, object value)
		{
			((tbButton)button).tbIconMouseLeave = (System.Drawing.Image)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconThreeState(object button, object value)
		{
			((tbButton)button).tbIconThreeState = (System.Drawing.Image)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonImageDisabled(object button, object value)
		{
			((tbButton)button).tbImageDisabled = (System.Drawing.Image)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonImageMouseDown(object button, object value)
		{
			((tbButton)button).tbImageMouseDown = (System.Drawing.Image)value;
		}
		
		/// <summary>
		/// resources must be a ResourceManager; GetObject returns null when no resource has that
		/// name, so callers must handle a null result.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetResourceObject(object resources, object name)
		{
			return ((System.Resources.ResourceManager)resources).GetObject((string)name);
		}
		
		/// <summary>
		/// Reads the player_play image; the previous and next getters below read player_prev and
		/// player_next the same way.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetPlayImage()
		{
			return Welmero.Components.My.Resources.Resources.player_play;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonMouseImageThreeState(object button, object value)
		{
			((tbButton)button).tbMouseImageThreeState = (System.Drawing.Image)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonShadow(object button, bool value)
		{
			((tbButton)button).tbShadow = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonShadowOffset(object button, System.Drawing.Point value)
		{
			((tbButton)button).tbShadowOffset = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonSplit(object button, object value)
		{
			((tbButton)button).tbSplit = (string)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonText(object button, object value)
		{
			((tbButton)button).tbText = (string)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonToolTip(object button, object value)
		{
			((tbButton)button).tbToolTip = (string)value;
		}
		
		/// <summary>
		/// Alpha is fixed at 255, so the colour is always opaque; each part must be 0 to 255 or
		/// Color.FromArgb throws. For example, (255, 0, 0) gives opaque red.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static System.Drawing.Color MakeColorFromArgb(int red, int green, int blue)
		{
			return System.Drawing.Color.FromArgb(red, green, blue);
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonToolTipFont(object button, object value)
		{
			((tbButton)button).tbToolTipFont = (System.Drawing.Font)value;
		}
		
		/// <summary>
		/// Setting a null font makes the control use its parent's font again.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlFont(object control, object value)
		{
			((Control)control).Font = (System.Drawing.Font)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconMore(object button, bool value)
		{
			((tbButton)button).tbIconMore = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconPlaceText(object button, int value)
		{
			((tbButton)button).tbIconPlaceText = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonMouseImageFourState(object button, object value)
		{
			((tbButton)button).tbMouseImageFourState = (System.Drawing.Image)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetPrevImage()
		{
			return Welmero.Components.My.Resources.Resources.player_prev;
		}
		
		/// <summary>
		/// Takes a bool directly, so no cast can fail here; only a null or non-tbButton target
		/// throws.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonShowToolTipOnButton(object button, bool value)
		{
			((tbButton)button).tbShowToolTipOnButton = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetNextButton(object player)
		{
			return ((tbMusicPlayer)player).btnNext;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconImage(object button, object value)
		{
			((tbButton)button).tbIconImage = (System.Drawing.Image)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonImageMouseHover(object button, object value)
		{
			((tbButton)button).tbImageMouseHover = (System.Drawing.Image)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetNextImage()
		{
			return Welmero.Components.My.Resources.Resources.player_next;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonTextAlign(object button, System.Drawing.ContentAlignment value)
		{
			((tbButton)button).tbTextAlign = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonToolTipColor(object button, System.Drawing.Color value)
		{
			((tbButton)button).tbToolTipColor = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetMiniPanel(object player)
		{
			return ((tbMusicPlayer)player).pnlMINI;
		}
		
		/// <summary>
		/// Reads rdbMINI, which is written by none of the assigners shown here.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetMiniRadio(object player)
		{
			return ((tbMusicPlayer)player).rdbMINI;
		}
		
		/// <summary>
		/// A control set visible still stays hidden while any parent is hidden, and its Visible
		/// getter then reports false.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlVisible(object control, bool value)
		{
			((Control)control).Visible = value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetMiniLabel(object player)
		{
			return ((tbMusicPlayer)player).lblMini;
		}
		
		/// <summary>
		/// radio must be a tbRadioButtonEx; a plain RadioButton fails the cast.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetRadioChecked(object radio, bool value)
		{
			((tbRadioButtonEx)radio).Checked = value;
		}
		
		/// <summary>
		/// Cursors.Hand is returned as object, so the caller casts it to Cursor before assigning
		/// it.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetHandCursor()
		{
			return Cursors.Hand;
		}
		
		/// <summary>
		/// The two radio image setters cast value to Image, so null clears the image and a
		/// non-image throws.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetRadioTwoStateImage(object radio, object value)
		{
			((tbRadioButtonEx)radio).tbTwoStateImage = (System.Drawing.Image)value;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetRadioUnCheckImage(object radio, object value)
		{
			((tbRadioButtonEx)radio).tbUnCheckImage = (System.Drawing.Image)value;
		}
		
		/// <summary>
		/// Returns the pnlLRC field that AssignLrcPanel writes.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetLrcPanel(object player)
		{
			return ((tbMusicPlayer)player).pnlLRC;
		}
    }
}
