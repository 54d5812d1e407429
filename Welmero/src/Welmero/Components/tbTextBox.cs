using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Text box with its own border (one colour at rest, one under the mouse, one with the
    /// focus), a grey hint shown while it is empty (TextTip), a read-only / loading / disabled
    /// state, a number-only format, and keys that move to the next or previous box (tbAutoTab).
    /// </summary>
    public class tbTextBox : tbTextBoxEx
    {
        public enum ReadOnlyType
        {
            Normal = 0,
            Default = Normal,
            None = Normal,
            Readonly = 1,
            Loading = 2,
            Disabled = 3,
        }

        /// <summary>
        /// EnterUpDown: Enter and Down go to the next box, Up to the previous one. All also goes
        /// on when the box is full (MaxLength reached).
        /// </summary>
        public enum AutoTabType
        {
            Unknow = 0,
            atOn_Status_Unknow = Unknow,
            EnterUpDown = 1,
            All = 2,
            AllTextMode = All,
            EnglishAndNumberAndChar = All,
        }

        private TextBox mInput;
        private readonly Label mHint;
        private Color mBorderColor = Color.FromArgb(189, 189, 189);
        private Color mBorderColorFocus = Color.FromArgb(211, 227, 245);
        private Color mBorderColorFocusIn = Color.FromArgb(63, 131, 209);
        private tbBorderStyle mBorderStyle = tbBorderStyle.FixedSingle;
        private ReadOnlyType mReadOnly = ReadOnlyType.Normal;
        private AutoTabType mAutoTab = AutoTabType.Unknow;
        private tbTextFormat mTextFormat = tbTextFormat.General;
        private bool mSelMark;
        private string mTextBind = "";
        private bool mHover;
        /// <summary>The edit box's text is changing (typed or set as Text); else Control's Text is set.</summary>
        private bool mInputChanging;

        /// <summary>Whether the mouse is over the box.</summary>
        protected bool MouseOver
        {
            get { return mHover; }
        }

        public tbTextBox()
        {
            SetStyle(ControlStyles.ResizeRedraw, true);
            mHint = new Label();
            mHint.AutoSize = false;
            mHint.ForeColor = SystemColors.GrayText;
            mHint.TextAlign = ContentAlignment.MiddleLeft;
            mHint.Visible = false;
            mHint.Click += (s, e) => mInput.Focus();
            Controls.Add(mHint);
            mInput.BorderStyle = System.Windows.Forms.BorderStyle.None;
            mInput.Anchor = AnchorStyles.None;
            BackColor = SystemColors.Window;
            mHint.BackColor = BackColor;
            Size = new Size(160, 22);
            LayoutInput();
        }

        internal override TextBox txtInput
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return mInput; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (mInput != null)
                {
                    mInput.Enter -= Input_Enter;
                    mInput.Leave -= Input_Leave;
                    mInput.KeyDown -= Input_KeyDown;
                    mInput.KeyPress -= Input_KeyPress;
                    mInput.KeyUp -= Input_KeyUp;
                    mInput.TextChanged -= Input_TextChanged;
                    mInput.LostFocus -= Input_LostFocus;
                    mInput.MouseEnter -= Input_MouseEnter;
                    mInput.MouseLeave -= Input_MouseLeave;
                }
                mInput = value;
                if (mInput != null)
                {
                    mInput.Enter += Input_Enter;
                    mInput.Leave += Input_Leave;
                    mInput.KeyDown += Input_KeyDown;
                    mInput.KeyPress += Input_KeyPress;
                    mInput.KeyUp += Input_KeyUp;
                    mInput.TextChanged += Input_TextChanged;
                    mInput.LostFocus += Input_LostFocus;
                    mInput.MouseEnter += Input_MouseEnter;
                    mInput.MouseLeave += Input_MouseLeave;
                }
            }
        }

        #region Properties

        /// <summary>Grey hint shown while the box is empty and has no focus.</summary>
        [DefaultValue("")]
        public string TextTip
        {
            get { return mHint.Text; }
            set
            {
                mHint.Text = value ?? "";
                UpdateHint();
            }
        }

        /// <summary>Another name of TextTip.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string tbWatermarkText
        {
            get { return TextTip; }
            set { TextTip = value; }
        }

        public Color BorderColor
        {
            get { return mBorderColor; }
            set { mBorderColor = value; Invalidate(); }
        }

        /// <summary>Border colour while the mouse is over the box.</summary>
        public Color BorderColorFocus
        {
            get { return mBorderColorFocus; }
            set { mBorderColorFocus = value; Invalidate(); }
        }

        /// <summary>Border colour while the box has the focus.</summary>
        public Color BorderColorFocusIn
        {
            get { return mBorderColorFocusIn; }
            set { mBorderColorFocusIn = value; Invalidate(); }
        }

        [DefaultValue(tbBorderStyle.FixedSingle)]
        public new tbBorderStyle BorderStyle
        {
            get { return mBorderStyle; }
            set
            {
                mBorderStyle = value;
                LayoutInput();
                Invalidate();
            }
        }

        /// <summary>Readonly and Loading keep the text from being edited, Disabled disables the box.</summary>
        [DefaultValue(ReadOnlyType.Normal)]
        public ReadOnlyType tbReadOnly
        {
            get { return mReadOnly; }
            set
            {
                mReadOnly = value;
                mInput.ReadOnly = value == ReadOnlyType.Readonly || value == ReadOnlyType.Loading;
                mInput.Enabled = value != ReadOnlyType.Disabled;
                mInput.BackColor = InputBackColor;
                Invalidate();
            }
        }

        public bool ReadOnly
        {
            get { return mInput.ReadOnly; }
            set { tbReadOnly = value ? ReadOnlyType.Readonly : ReadOnlyType.Normal; }
        }

        [DefaultValue(AutoTabType.Unknow)]
        public AutoTabType tbAutoTab
        {
            get { return mAutoTab; }
            set { mAutoTab = value; }
        }

        /// <summary>Number lets only digits be typed.</summary>
        [DefaultValue(tbTextFormat.General)]
        public tbTextFormat TextFormat
        {
            get { return mTextFormat; }
            set { mTextFormat = value; }
        }

        /// <summary>Selects the whole text when the box gets the focus.</summary>
        [DefaultValue(false)]
        public bool tbSelMark
        {
            get { return mSelMark; }
            set { mSelMark = value; }
        }

        /// <summary>Name of the value the text stands for (kept for the forms that set it).</summary>
        [DefaultValue("")]
        public string tbTextBind
        {
            get { return mTextBind; }
            set { mTextBind = value ?? ""; }
        }

        public int MaxLength
        {
            get { return mInput.MaxLength; }
            set { mInput.MaxLength = value; }
        }

        /// <summary>Another name of MaxLength.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int tbMaxLength
        {
            get { return MaxLength; }
            set { MaxLength = value; }
        }

        public bool Multiline
        {
            get { return mInput.Multiline; }
            set
            {
                mInput.Multiline = value;
                LayoutInput();
            }
        }

        public ScrollBars ScrollBars
        {
            get { return mInput.ScrollBars; }
            set { mInput.ScrollBars = value; }
        }

        public HorizontalAlignment TextAlign
        {
            get { return mInput.TextAlign; }
            set { mInput.TextAlign = value; }
        }

        public char PasswordChar
        {
            get { return mInput.PasswordChar; }
            set { mInput.PasswordChar = value; }
        }

        public int SelectionStart
        {
            get { return mInput.SelectionStart; }
            set { mInput.SelectionStart = value; }
        }

        public string GetText()
        {
            return Text;
        }

        #endregion

        #region Behaviour

        /// <summary>Where the edit box sits inside the border; a derived box can keep room for its own parts.</summary>
        protected virtual Rectangle GetInputArea()
        {
            int border = mBorderStyle == tbBorderStyle.Non ? 0 : 1;
            return new Rectangle(border + 2, border, Math.Max(0, ClientSize.Width - 2 * border - 4), Math.Max(0, ClientSize.Height - 2 * border));
        }

        protected void LayoutInput()
        {
            if (mInput == null)
                return;
            Rectangle area = GetInputArea();
            if (mInput.Multiline)
            {
                mInput.Bounds = new Rectangle(area.X, area.Y + 2, area.Width, Math.Max(0, area.Height - 4));
            }
            else
            {
                int height = mInput.PreferredHeight;
                mInput.Bounds = new Rectangle(area.X, area.Y + Math.Max(0, (area.Height - height) / 2), area.Width, height);
            }
            if (mHint != null)
            {
                // The hint lies over the edit box; a label shorter than its font shows no text.
                int h = Math.Max(mInput.Height, Font.Height + 2);
                mHint.Bounds = new Rectangle(mInput.Left, mInput.Top + (mInput.Height - h) / 2, mInput.Width, h);
            }
        }

        private void UpdateHint()
        {
            bool show = mHint.Text.Length > 0 && mInput.TextLength == 0 && !mInput.Focused;
            mHint.Font = Font;
            mHint.Visible = show;
            if (show)
                mHint.BringToFront();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            LayoutInput();
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            mInput.Font = Font;
            LayoutInput();
            UpdateHint();
        }

        protected override void OnForeColorChanged(EventArgs e)
        {
            base.OnForeColorChanged(e);
            mInput.ForeColor = ForeColor;
        }

        /// <summary>A text box can't be see-through: under a transparent back colour it takes its parent's.</summary>
        private Color InputBackColor
        {
            get
            {
                if (BackColor.A == 255) return BackColor;
                return Parent != null && Parent.BackColor.A == 255 ? Parent.BackColor : SystemColors.Window;
            }
        }

        protected override void OnBackColorChanged(EventArgs e)
        {
            base.OnBackColorChanged(e);
            mInput.BackColor = InputBackColor;
            if (mHint != null)
                mHint.BackColor = BackColor;
        }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            if (!mInput.Focused)
                mInput.Focus();
        }

        private void Input_Enter(object sender, EventArgs e)
        {
            UpdateHint();
            if (mSelMark)
                BeginInvoke((MethodInvoker)(() => mInput.SelectAll()));
            Invalidate();
        }

        private void Input_Leave(object sender, EventArgs e)
        {
            UpdateHint();
            Invalidate();
        }

        private void Input_LostFocus(object sender, EventArgs e)
        {
            UpdateHint();
            OnLostFocus(e);
        }

        private void Input_MouseEnter(object sender, EventArgs e)
        {
            mHover = true;
            Invalidate();
        }

        private void Input_MouseLeave(object sender, EventArgs e)
        {
            mHover = ClientRectangle.Contains(PointToClient(Cursor.Position));
            Invalidate();
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            mHover = true;
            Invalidate();
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            mHover = false;
            Invalidate();
            base.OnMouseLeave(e);
        }

        private void Input_KeyDown(object sender, KeyEventArgs e)
        {
            OnKeyDown(e);
            if (e.Handled || mAutoTab == AutoTabType.Unknow)
                return;
            if ((e.KeyCode == Keys.Enter && !mInput.Multiline) || e.KeyCode == Keys.Down)
            {
                e.Handled = e.SuppressKeyPress = true;
                MoveFocus(true);
            }
            else if (e.KeyCode == Keys.Up)
            {
                e.Handled = e.SuppressKeyPress = true;
                MoveFocus(false);
            }
        }

        private void Input_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (mTextFormat == tbTextFormat.Number && !char.IsControl(e.KeyChar) && !char.IsDigit(e.KeyChar))
                e.Handled = true;
            if (!e.Handled)
                OnKeyPress(e);
        }

        private void Input_KeyUp(object sender, KeyEventArgs e)
        {
            OnKeyUp(e);
        }

        private void Input_TextChanged(object sender, EventArgs e)
        {
            if (mTextFormat == tbTextFormat.Number && !IsDigits(mInput.Text))
            {
                // Pasted text keeps only its digits.
                int caret = mInput.SelectionStart;
                mInput.Text = DigitsOf(mInput.Text);
                mInput.SelectionStart = Math.Min(caret, mInput.TextLength);
                return;
            }
            UpdateHint();
            mInputChanging = true;
            OnTextChanged(e);
            mInputChanging = false;
            if (mAutoTab == AutoTabType.All && mInput.Focused && mInput.MaxLength > 0 && mInput.TextLength >= mInput.MaxLength)
                MoveFocus(true);
        }

        /// <summary>
        /// One text: set through Control (as a box kept among Controls is given it) it goes into
        /// the edit box, and the edit box's text is Control's text too; each change is told once.
        /// </summary>
        protected override void OnTextChanged(EventArgs e)
        {
            Control box = this;
            if (box.Text != mInput.Text)
            {
                if (mInputChanging)
                    box.Text = mInput.Text;
                else
                    mInput.Text = box.Text;
                return;
            }
            base.OnTextChanged(e);
        }

        private static bool IsDigits(string text)
        {
            foreach (char c in text)
            {
                if (!char.IsDigit(c))
                    return false;
            }
            return true;
        }

        private static string DigitsOf(string text)
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            foreach (char c in text)
            {
                if (char.IsDigit(c))
                    sb.Append(c);
            }
            return sb.ToString();
        }

        private void MoveFocus(bool forward)
        {
            Control parent = Parent;
            if (parent != null)
                parent.SelectNextControl(this, forward, true, true, true);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (mBorderStyle == tbBorderStyle.Non)
                return;
            Color color = mInput.Focused ? mBorderColorFocusIn : (mHover ? mBorderColorFocus : mBorderColor);
            e.Graphics.DrawRectangle(GuiHelper.GetCachePen(color), 0, 0, Width - 1, Height - 1);
        }

        #endregion
    }
}
