using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Welmero.Components
{
[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
public class tbTextBoxEx : UserControl {
	[System.Diagnostics.DebuggerNonUserCode()]
	public tbTextBoxEx() : base()
	{
		//This call is required by the Windows Form Designer.
		InitializeComponent();
	}

	//UserControl overrides dispose to clean up the component list.
	[System.Diagnostics.DebuggerNonUserCode()]
	protected override void Dispose(bool disposing)
	{
		try {
			if (disposing && components != null) {
				components.Dispose();
			}
		} finally {
			base.Dispose(disposing);
		}
	}

	//Required by the Windows Form Designer
	private System.ComponentModel.IContainer components = null;
	//NOTE: The following procedure is required by the Windows Form Designer
	//It can be modified using the Windows Form Designer.  
	//Do not modify it using the code editor.
	[System.Diagnostics.DebuggerStepThrough()]
	private void InitializeComponent()
	{
			txtInput = new TextBox();
			this.SuspendLayout();
			// 
			// txtInput
			// 
			txtInput.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			((System.Windows.Forms.TextBoxBase)txtInput).BorderStyle = BorderStyle.FixedSingle;
			txtInput.Location = new System.Drawing.Point(1, 1);
			txtInput.Margin = new Padding(0);
			txtInput.Name = "txtInput";
			txtInput.Size = new System.Drawing.Size(272, 21);
			txtInput.TabIndex = 1;
			// 
			// TextBoxEx
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6.0F, 12.0F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.BackColor = System.Drawing.Color.LightBlue;
			this.Controls.Add(txtInput);
			this.Margin = new Padding(0);
			this.Name = "TextBoxEx";
			this.Size = new System.Drawing.Size(274, 23);
			this.ResumeLayout(false);
			this.PerformLayout();
		}

		private TextBox _txtInput;
		internal virtual TextBox txtInput {
			[MethodImpl(MethodImplOptions.NoInlining)]
			[System.Diagnostics.DebuggerNonUserCode()]
			get { return _txtInput; }
			[MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.Synchronized)]
			[System.Diagnostics.DebuggerNonUserCode()]
			 set {
				if (_txtInput != null) {
					_txtInput.Enter -= TextBoxEx_Enter;
					_txtInput.Leave -= TextBoxEx_Leave;
					_txtInput.KeyDown -= TextBox_KeyDown;
					_txtInput.TextChanged -= Input_TextChanged;
				}
				_txtInput = value;
				if (_txtInput != null) {
					_txtInput.Enter += TextBoxEx_Enter;
					_txtInput.Leave += TextBoxEx_Leave;
					_txtInput.KeyDown += TextBox_KeyDown;
					_txtInput.TextChanged += Input_TextChanged;
				}
			}
		}

		public string Text {
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return txtInput.Text; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { txtInput.Text = value; }
		}

		public bool Focused {
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return txtInput.Focused; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set {
				if (value) {
					txtInput.Focus();
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void TextBoxEx_Enter(object sender, EventArgs e)
		{
			this.BackColor = System.Drawing.Color.Blue;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void TextBoxEx_Leave(object sender, EventArgs e)
		{
			this.BackColor = System.Drawing.Color.LightBlue;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void TextBox_KeyDown(object sender, KeyEventArgs e)
		{
			OnKeyDown(e);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void Input_TextChanged(object sender, EventArgs e)
		{
			OnTextChanged(e);
		}
	}
}
