using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Welmero.Components;
using Welmero.CoreFoundation;

namespace Welmero.FuncHelper
{
	public partial class Analyse115DownloadUrlForm : tbBaseGuiForm
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		public string AnalyseDbankDownloadUrlByPage()
		{
			// The result starts empty so every failure path returns "" rather than null.
			string result = string.Empty;
			// The page is fetched once as UTF-8 with the value 20000. An empty or
			// zero-length reply skips all matching and falls through to the log in the else
			// branch.
			string getUrlWeb = (string)GetPageHtml(downloadUrl, GetUtf8Encoding(), 20000);
			if (GetTextLength(getUrlWeb) > 0)
			{
				try
				{
					string regularNewDBank = RegularClass.GetInstance().RegularNewDBank;
					string[] regulars = new string[1]
					{
						regularNewDBank
					};
					string[] replaces = new string[1]
					{
						StringLookup.Strings.Get(7236)
					};
					DataTable dataTable = (DataTable)GetRegularTable(getUrlWeb, regulars, replaces);
					// The newer pattern is tried first. The older pattern is used only when the
					// newer one gives a null table or zero rows. A match on the newer pattern
					// never reaches the fallback.
					if (dataTable != null && GetCount(GetRows(dataTable)) > 0)
					{
						IEnumerator enumerator = dataTable.Rows.GetEnumerator();
						try
						{
							// Only the first matching row is used, and any further matches are
							// ignored. If the table has no rows, `result` stays empty.
							if (enumerator.MoveNext())
							{
								DataRow row = (DataRow)enumerator.Current;
								// The first pattern's value gets a further text replacement. The
								// fallback value below is taken as is, with no replacement.
								result = ((string)GetObjectValue(GetRowItem(row, StringLookup.Strings.Get(7254)).ToString())).Replace(StringLookup.Strings.Get(7272), StringLookup.Strings.Get(7280));
							}
						}
						finally
						{
							// This mirrors what `foreach` does: the enumerator is disposed only if
							// it implements IDisposable, and this runs even when reading the row
							// throws.
							if (enumerator is IDisposable)
							{
								(enumerator as IDisposable).Dispose();
							}
						}
					}
					else
					{
						regularNewDBank = ((RegularClass)GetRegularInstance()).RegularDBank;
						// The array names are swapped compared with the first attempt. Here
						// `replaces` holds the pattern and `regulars` holds the replacement text.
						// They are passed in the same positions as before: pattern array first,
						// replacement array second.
						replaces = new string[1]
						{
							regularNewDBank
						};
						regulars = new string[1]
						{
							StringLookup.Strings.Get(7286)
						};
						dataTable = (DataTable)GetRegularTable(getUrlWeb, replaces, regulars);
						if (dataTable != null && ((DataRowCollection)GetRows(dataTable)).Count > 0)
						{
							IEnumerator enumerator = (IEnumerator)GetEnumeratorOf(dataTable.Rows);
							try
							{
								if (enumerator.MoveNext())
								{
									DataRow row = (DataRow)GetCurrent(enumerator);
									result = (string)GetObjectValue(row[StringLookup.Strings.Get(7304)].ToString());
								}
							}
							finally
							{
								if (enumerator is IDisposable)
								{
									(enumerator as IDisposable).Dispose();
								}
							}
						}
					}
					// This logs both when no pattern matched and when a retry was requested, even
					// if a link was found. Either way the result is still returned to the caller.
					if (result.Length <= 0 || IsRetryRequested)
					{
						Common.Log(StringLookup.Strings.Get(7322));
					}
				}
				catch (Exception)
				{
				}
			}
			else
			{
				Common.LogException(StringLookup.Strings.Get(7206));
			}
			// The half-second wait runs on every path: success, no match, empty page and swallowed
			// exception. Each call therefore takes at least this long.
			Utility.WaitSeconds(0.5);
			// The result is an empty string, never null, when the page is empty, nothing matched,
			// or an exception was caught.
			return result;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void CompleteAnalyseUrl(string url)
		{
			// An empty link goes to the empty-link handler and leaves `downloadUrl` unchanged.
			if (IsEmptyText(url))
			{
				HandleEmptyUrl(this);
			}
			else
			{
				// The found link is stored before the close flag is set and the found handler
				// runs, so the handler sees the new value.
				downloadUrl = url;
				IsCloseRequested = true;
				HandleFoundUrl(this);
			}
			// The completion callback fires only while `isCheckingCode` is set. It fires whether
			// or not a link was found, so listeners must check the form's link themselves.
			if (isCheckingCode)
			{
				// The delegate is copied into a local so that the null check and the invoke use
				// the same instance, even if the field changes between them.
				CompleteAsyncAnalyseUrlHandler delegateCallBack = analyseUrlCompleted;
				if (delegateCallBack != null)
				{
					// The pending download item is handed to the callback together with this form.
					InvokeAnalyseUrlCompleted(delegateCallBack, this, MultiThreadDownloadItem);
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void CancelAnalyse()
		{
			// The abort flag is set before the form closes, so code that runs during or after
			// closing can tell a cancel from a normal finish.
			isAborted = true;
			CloseFormSafely();
		}

		/// <summary>
		/// This forwards to the form's Dispose. `form` must be an Analyse115DownloadUrlForm, otherwise the cast
		/// throws InvalidCastException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DisposeForm(object form, bool disposing)
		{
			((Analyse115DownloadUrlForm)form).Dispose(disposing);
		}

		/// <summary>
		/// This always returns true, and the one below always returns false. No input affects
		/// either result.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool AlwaysTrue()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool AlwaysFalse()
		{
			return false;
		}

		/// <summary>
		/// Each setter and getter from here on casts its first argument to a fixed type. Passing any other type
		/// throws InvalidCastException, and passing null to a setter throws NullReferenceException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetWebSitePanel(object form, object value)
		{
			((Analyse115DownloadUrlForm)form).pnlWebSite = (FlowLayoutPanel)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCancelButton(object form, object value)
		{
			((Analyse115DownloadUrlForm)form).btnCancel = (tbButton)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetLoadUrlWorker(object form, object value)
		{
			((Analyse115DownloadUrlForm)form).bgwLoadUrl = (BackgroundWorker)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCodePanel(object form, object value)
		{
			((Analyse115DownloadUrlForm)form).pnlCode = (tbPanel)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCheckCodeLabel(object form, object value)
		{
			((Analyse115DownloadUrlForm)form).lblCheckCode = (Label)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCheckCodePicture(object form, object value)
		{
			((Analyse115DownloadUrlForm)form).picCheckCode = (PictureBox)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetGetCodeWorker(object form, object value)
		{
			((Analyse115DownloadUrlForm)form).bgwGetCode = (BackgroundWorker)value;
		}

		/// <summary>
		/// Layout stays suspended until a matching ResumeLayout call on the same control. Without
		/// it, pending layout changes are not applied.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SuspendControlLayout(object control)
		{
			((Control)control).SuspendLayout();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetWebSitePanel(object form)
		{
			return ((Analyse115DownloadUrlForm)form).pnlWebSite;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetSearchingPicture(object form)
		{
			return ((Analyse115DownloadUrlForm)form).picSearching;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetLoginPanel(object form)
		{
			return ((Analyse115DownloadUrlForm)form).pnlLogin;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color WhiteColor()
		{
			return Color.White;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetMainPanel(object form)
		{
			return ((Analyse115DownloadUrlForm)form).pnlMain;
		}

		/// <summary>
		/// These three setters require `panel` to be a tbPanel, not just any Control.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetSplitText(object panel, object value)
		{
			((tbPanel)panel).tbSplit = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetWatermarkAlignment(object panel, ContentAlignment value)
		{
			((tbPanel)panel).tbWatermarkAlignment = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetWatermarkLocation(object panel, Point value)
		{
			((tbPanel)panel).tbWatermarkLocation = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetAnchor(object control, AnchorStyles value)
		{
			((Control)control).Anchor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetControls(object control)
		{
			return ((Control)control).Controls;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetLocation(object control, Point value)
		{
			((Control)control).Location = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetName(object control, object value)
		{
			((Control)control).Name = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetSearchingImage()
		{
			// This returns the resource property each time it is called. Any caching depends on
			// the resource class.
			return Welmero.FuncHelper.My.Resources.Resources.h_gif_searching;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetImage(object pictureBox, object value)
		{
			((PictureBox)pictureBox).Image = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetSize(object control, Size value)
		{
			((Control)control).Size = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetSizeMode(object pictureBox, PictureBoxSizeMode value)
		{
			((PictureBox)pictureBox).SizeMode = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInfoLabel(object form)
		{
			return ((Analyse115DownloadUrlForm)form).lblInfo;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetFont(object control, object value)
		{
			((Control)control).Font = (Font)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTabIndex(object control, int value)
		{
			((Control)control).TabIndex = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetText(object label, object value)
		{
			((Label)label).Text = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCloseButton(object form)
		{
			return ((Analyse115DownloadUrlForm)form).btn_close;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetAutoSize(object button, bool value)
		{
			((tbButton)button).AutoSize = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color TransparentColor()
		{
			return Color.Transparent;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBackColor(object control, Color value)
		{
			((Control)control).BackColor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTabStop(object control, bool value)
		{
			((Control)control).TabStop = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetAutoSizeEx(object button, bool value)
		{
			((tbButton)button).tbAutoSizeEx = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBackgroundImageState(object button, ImageState value)
		{
			((tbButton)button).tbBackgroundImageState = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconImageAlign(object button, ContentAlignment value)
		{
			((tbButton)button).tbIconImageAlign = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconMore(object button, bool value)
		{
			((tbButton)button).tbIconMore = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconMouseHover(object button, object value)
		{
			((tbButton)button).tbIconMouseHover = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetImageMouseDown(object button, object value)
		{
			((tbButton)button).tbImageMouseDown = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetImageMouseLeave(object button, object value)
		{
			((tbButton)button).tbImageMouseLeave = (Image)value;
		}

		/// <summary>
		/// Alpha is fixed at 255, so the colour is always opaque. Each of R, G and B must be 0 to
		/// 255, or Color.FromArgb throws ArgumentException. For example, (0, 0, 0) gives opaque
		/// black.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color FromRgb(int R, int G, int B)
		{
			return Color.FromArgb(R, G, B);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetButtonText(object button, object value)
		{
			((tbButton)button).tbText = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTextEnable(object button, bool value)
		{
			((tbButton)button).tbTextEnable = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetToolTipColor(object button, Color value)
		{
			((tbButton)button).tbToolTipColor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCancelButton(object form)
		{
			return ((Analyse115DownloadUrlForm)form).btnCancel;
		}

		/// <summary>
		/// This binds the button to a form. `value` must be a Form or null.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBindingForm(object button, object value)
		{
			((tbButton)button).BindingForm = (Form)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetButtonAutoSize(object button, bool value)
		{
			((tbButton)button).tbAutoSize = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconImage(object button, object value)
		{
			((tbButton)button).tbIconImage = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconImageState(object button, ImageState value)
		{
			((tbButton)button).tbIconImageState = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconMouseDown(object button, object value)
		{
			((tbButton)button).tbIconMouseDown = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetShadow(object button, bool value)
		{
			((tbButton)button).tbShadow = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetShadowColor(object button, Color value)
		{
			((tbButton)button).tbShadowColor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetShowToolTipOnButton(object button, bool value)
		{
			((tbButton)button).tbShowToolTipOnButton = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color BlackColor()
		{
			return Color.Black;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTextColorHover(object button, Color value)
		{
			((tbButton)button).tbTextColorHover = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTextFont(object button, object value)
		{
			((tbButton)button).tbTextFont = (Font)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetGoToUrlButton(object form)
		{
			return ((Analyse115DownloadUrlForm)form).btnGoToUrl;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetPadding(object control, Padding value)
		{
			((Control)control).Padding = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetAdriftIconWhenHover(object button, bool value)
		{
			((tbButton)button).tbAdriftIconWhenHover = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetBlueButtonImage()
		{
			return Welmero.FuncHelper.My.Resources.Resources.h_btn_4_blue;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBackgroundImage(object button, object value)
		{
			((tbButton)button).tbBackgroundImage = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetImageDisabled(object button, object value)
		{
			((tbButton)button).tbImageDisabled = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetImageMouseHover(object button, object value)
		{
			((tbButton)button).tbImageMouseHover = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTextColorDown(object button, Color value)
		{
			((tbButton)button).tbTextColorDown = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetToolTip(object button, object value)
		{
			((tbButton)button).tbToolTip = (string)value;
		}

		/// <summary>
		/// Cancellation must be enabled on the worker before CancelAsync is called, or that call
		/// throws InvalidOperationException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetWorkerSupportsCancellation(object worker, bool value)
		{
			((BackgroundWorker)worker).WorkerSupportsCancellation = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetAutoRemindCheckBox(object form)
		{
			return ((Analyse115DownloadUrlForm)form).chkAutoRemind;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPasswordTextBox(object form)
		{
			return ((Analyse115DownloadUrlForm)form).txtPwd;
		}

		/// <summary>
		/// `controls` must be a Control.ControlCollection, such as the result of GetControls. Adding a
		/// control that already belongs to another parent moves it to this one.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddControl(object controls, object value)
		{
			((Control.ControlCollection)controls).Add((Control)value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetChecked(object checkBox, bool value)
		{
			((CheckBox)checkBox).Checked = value;
		}

		/// <summary>
		/// Setting CheckState also updates Checked: Checked and Indeterminate both make Checked
		/// true. The order of these two setters therefore matters when both are used.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCheckState(object checkBox, CheckState value)
		{
			((CheckBox)checkBox).CheckState = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetErrorLabel(object form)
		{
			return ((Analyse115DownloadUrlForm)form).lblError;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color RedColor()
		{
			return Color.Red;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetRegisterLink(object form)
		{
			return ((Analyse115DownloadUrlForm)form).lklRegister;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetAccountTextBox(object form)
		{
			return ((Analyse115DownloadUrlForm)form).txtAccount;
		}

		/// <summary>
		/// On a TextBoxBase a negative value throws ArgumentOutOfRangeException. Zero sets the
		/// default maximum length.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetMaxLength(object textBox, int value)
		{
			((TextBoxBase)textBox).MaxLength = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBorderStyle(object textBox, BorderStyle value)
		{
			((TextBoxBase)textBox).BorderStyle = value;
		}
	}
}
