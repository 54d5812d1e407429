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
							IEnumerator enumerator2 = (IEnumerator)GetEnumeratorOf(dataTable.Rows);
							try
							{
								if (enumerator2.MoveNext())
								{
									DataRow row = (DataRow)GetCurrent(enumerator2);
									result = (string)GetObjectValue(row[StringLookup.Strings.Get(7304)].ToString());
								}
							}
							finally
							{
								if (enumerator2 is IDisposable)
								{
									(enumerator2 as IDisposable).Dispose();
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
		/// This forwards to the form's Dispose. `obj` must be an Analyse115DownloadUrlForm, otherwise the cast
		/// throws InvalidCastException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DisposeForm(object obj, bool disposing)
		{
			((Analyse115DownloadUrlForm)obj).Dispose(disposing);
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
		/// Each setter and getter from here on casts `obj` to a fixed type. Passing any other type
		/// throws InvalidCastException, and passing null to a setter throws NullReferenceException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetWebSitePanel(object obj, object value)
		{
			((Analyse115DownloadUrlForm)obj).pnlWebSite = (FlowLayoutPanel)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCancelButton(object obj, object value)
		{
			((Analyse115DownloadUrlForm)obj).btnCancel = (tbButton)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetLoadUrlWorker(object obj, object value)
		{
			((Analyse115DownloadUrlForm)obj).bgwLoadUrl = (BackgroundWorker)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCodePanel(object obj, object value)
		{
			((Analyse115DownloadUrlForm)obj).pnlCode = (tbPanel)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCheckCodeLabel(object obj, object value)
		{
			((Analyse115DownloadUrlForm)obj).lblCheckCode = (Label)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCheckCodePicture(object obj, object value)
		{
			((Analyse115DownloadUrlForm)obj).picCheckCode = (PictureBox)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetGetCodeWorker(object obj, object value)
		{
			((Analyse115DownloadUrlForm)obj).bgwGetCode = (BackgroundWorker)value;
		}

		/// <summary>
		/// Layout stays suspended until a matching ResumeLayout call on the same control. Without
		/// it, pending layout changes are not applied.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SuspendControlLayout(object obj)
		{
			((Control)obj).SuspendLayout();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetWebSitePanel(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).pnlWebSite;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetSearchingPicture(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).picSearching;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetLoginPanel(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).pnlLogin;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color WhiteColor()
		{
			return Color.White;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetMainPanel(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).pnlMain;
		}

		/// <summary>
		/// These three setters require `obj` to be a tbPanel, not just any Control.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetSplitText(object obj, object value)
		{
			((tbPanel)obj).tbSplit = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetWatermarkAlignment(object obj, ContentAlignment value)
		{
			((tbPanel)obj).tbWatermarkAlignment = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetWatermarkLocation(object obj, Point value)
		{
			((tbPanel)obj).tbWatermarkLocation = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetAnchor(object obj, AnchorStyles value)
		{
			((Control)obj).Anchor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetControls(object obj)
		{
			return ((Control)obj).Controls;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetLocation(object obj, Point value)
		{
			((Control)obj).Location = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetName(object obj, object value)
		{
			((Control)obj).Name = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetSearchingImage()
		{
			// This returns the resource property each time it is called. Any caching depends on
			// the resource class.
			return Welmero.FuncHelper.My.Resources.Resources.h_gif_searching;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetImage(object obj, object value)
		{
			((PictureBox)obj).Image = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetSize(object obj, Size value)
		{
			((Control)obj).Size = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetSizeMode(object obj, PictureBoxSizeMode value)
		{
			((PictureBox)obj).SizeMode = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInfoLabel(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).lblInfo;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetFont(object obj, object value)
		{
			((Control)obj).Font = (Font)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTabIndex(object obj, int value)
		{
			((Control)obj).TabIndex = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetText(object obj, object value)
		{
			((Label)obj).Text = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCloseButton(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).btn_close;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetAutoSize(object obj, bool value)
		{
			((tbButton)obj).AutoSize = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color TransparentColor()
		{
			return Color.Transparent;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBackColor(object obj, Color value)
		{
			((Control)obj).BackColor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTabStop(object obj, bool value)
		{
			((Control)obj).TabStop = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetAutoSizeEx(object obj, bool value)
		{
			((tbButton)obj).tbAutoSizeEx = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBackgroundImageState(object obj, ImageState value)
		{
			((tbButton)obj).tbBackgroundImageState = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconImageAlign(object obj, ContentAlignment value)
		{
			((tbButton)obj).tbIconImageAlign = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconMore(object obj, bool value)
		{
			((tbButton)obj).tbIconMore = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconMouseHover(object obj, object value)
		{
			((tbButton)obj).tbIconMouseHover = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetImageMouseDown(object obj, object value)
		{
			((tbButton)obj).tbImageMouseDown = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetImageMouseLeave(object obj, object value)
		{
			((tbButton)obj).tbImageMouseLeave = (Image)value;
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
		internal static void SetButtonText(object obj, object value)
		{
			((tbButton)obj).tbText = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTextEnable(object obj, bool value)
		{
			((tbButton)obj).tbTextEnable = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetToolTipColor(object obj, Color value)
		{
			((tbButton)obj).tbToolTipColor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCancelButton(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).btnCancel;
		}

		/// <summary>
		/// This binds the button to a form. `value` must be a Form or null.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBindingForm(object obj, object value)
		{
			((tbButton)obj).BindingForm = (Form)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetButtonAutoSize(object obj, bool value)
		{
			((tbButton)obj).tbAutoSize = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconImage(object obj, object value)
		{
			((tbButton)obj).tbIconImage = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconImageState(object obj, ImageState value)
		{
			((tbButton)obj).tbIconImageState = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIconMouseDown(object obj, object value)
		{
			((tbButton)obj).tbIconMouseDown = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetShadow(object obj, bool value)
		{
			((tbButton)obj).tbShadow = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetShadowColor(object obj, Color value)
		{
			((tbButton)obj).tbShadowColor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetShowToolTipOnButton(object obj, bool value)
		{
			((tbButton)obj).tbShowToolTipOnButton = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color BlackColor()
		{
			return Color.Black;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTextColorHover(object obj, Color value)
		{
			((tbButton)obj).tbTextColorHover = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTextFont(object obj, object value)
		{
			((tbButton)obj).tbTextFont = (Font)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetGoToUrlButton(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).btnGoToUrl;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetPadding(object obj, Padding value)
		{
			((Control)obj).Padding = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetAdriftIconWhenHover(object obj, bool value)
		{
			((tbButton)obj).tbAdriftIconWhenHover = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetBlueButtonImage()
		{
			return Welmero.FuncHelper.My.Resources.Resources.h_btn_4_blue;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBackgroundImage(object obj, object value)
		{
			((tbButton)obj).tbBackgroundImage = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetImageDisabled(object obj, object value)
		{
			((tbButton)obj).tbImageDisabled = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetImageMouseHover(object obj, object value)
		{
			((tbButton)obj).tbImageMouseHover = (Image)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetTextColorDown(object obj, Color value)
		{
			((tbButton)obj).tbTextColorDown = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetToolTip(object obj, object value)
		{
			((tbButton)obj).tbToolTip = (string)value;
		}

		/// <summary>
		/// Cancellation must be enabled on the worker before CancelAsync is called, or that call
		/// throws InvalidOperationException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetWorkerSupportsCancellation(object obj, bool value)
		{
			((BackgroundWorker)obj).WorkerSupportsCancellation = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetAutoRemindCheckBox(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).chkAutoRemind;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPasswordTextBox(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).txtPwd;
		}

		/// <summary>
		/// `obj` must be a Control.ControlCollection, such as the result of GetControls. Adding a
		/// control that already belongs to another parent moves it to this one.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddControl(object obj, object value)
		{
			((Control.ControlCollection)obj).Add((Control)value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetChecked(object obj, bool value)
		{
			((CheckBox)obj).Checked = value;
		}

		/// <summary>
		/// Setting CheckState also updates Checked: Checked and Indeterminate both make Checked
		/// true. The order of these two setters therefore matters when both are used.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCheckState(object obj, CheckState value)
		{
			((CheckBox)obj).CheckState = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetErrorLabel(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).lblError;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static Color RedColor()
		{
			return Color.Red;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetRegisterLink(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).lklRegister;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetAccountTextBox(object obj)
		{
			return ((Analyse115DownloadUrlForm)obj).txtAccount;
		}

		/// <summary>
		/// On a TextBoxBase a negative value throws ArgumentOutOfRangeException. Zero sets the
		/// default maximum length.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetMaxLength(object obj, int value)
		{
			((TextBoxBase)obj).MaxLength = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBorderStyle(object obj, BorderStyle value)
		{
			((TextBoxBase)obj).BorderStyle = value;
		}
	}
}
