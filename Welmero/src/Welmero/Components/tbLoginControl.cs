using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// The account bar of the main window. Signed out it shows the default picture, the
    /// sign-up/sign-in link (NoLoginClick) and the sign-in and register buttons (LoginClick,
    /// RegisterClick); signed in it shows the user's picture (UserImageEnter when the mouse
    /// comes over it), name, new-message count, score and the links to the profile, the score
    /// rules and signing out (ProfileClick, ScoreRulesClick, LogoutClick).
    /// </summary>
    public class tbLoginControl : Control
    {
        private enum Part { None, UserImage, NoLogin, Login, Register, Profile, ScoreRules, Logout }

        private bool mIsLogin;
        private string mUserName = "";
        private Image mUserImage, mImageUser, mImageUserDefault;
        private int mScore, mScoreUseable, mNewMsgCount, mShowMsgCount, mMsgDiamond;
        private string mTextNoLogin = "", mTextLogin = "", mTextLogout = "", mTextRegister = "", mTextProfile = "", mTextMyCenter = "";
        private string mTextScore = "", mTextScoreEx = "", mTextScoreRules = "", mTextGrade = "", mTextRank = "", mTextAchievement = "", mTextMessage = "";
        private string mTitleLogin = "", mStatus = "", mSplitLogin = "";
        private Font mFontButton, mFontLogin, mFontNoLogin;
        private Color mColor = Color.White, mColorUserBg = Color.White;
        private Size mSizeUser = new Size(48, 48), mSizeUserBg = new Size(54, 54), mSizeLogin = new Size(45, 23), mSizeRegister = new Size(45, 23), mSizeNoLogin = new Size(85, 20), mSizeMsg = new Size(15, 13);
        private readonly Dictionary<Part, Rectangle> mParts = new Dictionary<Part, Rectangle>();
        private Part mHover = Part.None;

        public event EventHandler NoLoginClick;
        public event EventHandler LoginClick;
        public event EventHandler RegisterClick;
        public event EventHandler LogoutClick;
        public event EventHandler ProfileClick;
        public event EventHandler ScoreRulesClick;
        public event EventHandler UserImageEnter;

        public tbLoginControl()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer |
                     ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
            Size = new Size(189, 70);
        }

        #region State

        [DefaultValue(false)] public bool tbIsLogin { get { return mIsLogin; } set { mIsLogin = value; Invalidate(); } }
        public string tbUserName { get { return mUserName; } set { mUserName = value ?? ""; Invalidate(); } }
        /// <summary>The signed-in user's picture; tbImageUser, then tbImageUserDefault, when there is none.</summary>
        [DefaultValue(null)] public Image tbUserImage { get { return mUserImage; } set { mUserImage = value; Invalidate(); } }
        [DefaultValue(null)] public Image tbImageUser { get { return mImageUser; } set { mImageUser = value; Invalidate(); } }
        [DefaultValue(null)] public Image tbImageUserDefault { get { return mImageUserDefault; } set { mImageUserDefault = value; Invalidate(); } }
        [DefaultValue(0)] public int tbScore { get { return mScore; } set { mScore = value; Invalidate(); } }
        [DefaultValue(0)] public int tbScoreUseable { get { return mScoreUseable; } set { mScoreUseable = value; Invalidate(); } }
        [DefaultValue(0)] public int tbNewMsgCount { get { return mNewMsgCount; } set { mNewMsgCount = value; Invalidate(); } }
        /// <summary>Message count shown when tbNewMsgCount is 0.</summary>
        [DefaultValue(0)] public int tbShowMsgCount { get { return mShowMsgCount; } set { mShowMsgCount = value; Invalidate(); } }
        /// <summary>Diamonds shown after the score; 0 shows none.</summary>
        [DefaultValue(0)] public int tbMsgDiamond { get { return mMsgDiamond; } set { mMsgDiamond = value; Invalidate(); } }
        /// <summary>A status line shown under the name while signed in.</summary>
        public string tbStatus { get { return mStatus; } set { mStatus = value ?? ""; Invalidate(); } }

        #endregion

        #region Texts

        public string tbTextNoLogin { get { return mTextNoLogin; } set { mTextNoLogin = value ?? ""; Invalidate(); } }
        public string tbTextLogin { get { return mTextLogin; } set { mTextLogin = value ?? ""; Invalidate(); } }
        public string tbTextLogout { get { return mTextLogout; } set { mTextLogout = value ?? ""; Invalidate(); } }
        public string tbTextRegister { get { return mTextRegister; } set { mTextRegister = value ?? ""; Invalidate(); } }
        public string tbTextProfile { get { return mTextProfile; } set { mTextProfile = value ?? ""; Invalidate(); } }
        /// <summary>Text of the profile link when tbTextProfile is empty.</summary>
        public string tbTextMyCenter { get { return mTextMyCenter; } set { mTextMyCenter = value ?? ""; Invalidate(); } }
        public string tbTextScore { get { return mTextScore; } set { mTextScore = value ?? ""; Invalidate(); } }
        public string tbTextScoreEx { get { return mTextScoreEx; } set { mTextScoreEx = value ?? ""; Invalidate(); } }
        public string tbTextScoreRules { get { return mTextScoreRules; } set { mTextScoreRules = value ?? ""; Invalidate(); } }
        /// <summary>Grade, rank and achievement texts, shown after the name.</summary>
        public string tbTextGrade { get { return mTextGrade; } set { mTextGrade = value ?? ""; Invalidate(); } }
        public string tbTextRank { get { return mTextRank; } set { mTextRank = value ?? ""; Invalidate(); } }
        public string tbTextAchievement { get { return mTextAchievement; } set { mTextAchievement = value ?? ""; Invalidate(); } }
        /// <summary>Text before the new-message count.</summary>
        public string tbTextMessage { get { return mTextMessage; } set { mTextMessage = value ?? ""; Invalidate(); } }
        /// <summary>Title over the sign-in buttons while signed out.</summary>
        public string tbTitleLogin { get { return mTitleLogin; } set { mTitleLogin = value ?? ""; Invalidate(); } }
        /// <summary>Text between the links; a bar when empty.</summary>
        public string tbSplitLogin { get { return mSplitLogin; } set { mSplitLogin = value ?? ""; Invalidate(); } }

        #endregion

        #region Look

        public Font tbFontButton { get { return mFontButton ?? Font; } set { mFontButton = value; Invalidate(); } }
        public Font tbFontLogin { get { return mFontLogin ?? Font; } set { mFontLogin = value; Invalidate(); } }
        public Font tbFontNoLogin { get { return mFontNoLogin ?? Font; } set { mFontNoLogin = value; Invalidate(); } }
        public Color tbColor { get { return mColor; } set { mColor = value; Invalidate(); } }
        public Color tbColorUserBg { get { return mColorUserBg; } set { mColorUserBg = value; Invalidate(); } }
        public Size tbSizeUser { get { return mSizeUser; } set { mSizeUser = value; Invalidate(); } }
        public Size tbSizeUserBg { get { return mSizeUserBg; } set { mSizeUserBg = value; Invalidate(); } }
        public Size tbSizeLogin { get { return mSizeLogin; } set { mSizeLogin = value; Invalidate(); } }
        public Size tbSizeRegister { get { return mSizeRegister; } set { mSizeRegister = value; Invalidate(); } }
        public Size tbSizeNoLogin { get { return mSizeNoLogin; } set { mSizeNoLogin = value; Invalidate(); } }
        public Size tbSizeMsg { get { return mSizeMsg; } set { mSizeMsg = value; Invalidate(); } }

        #endregion

        #region Mouse

        private Part PartAt(Point p)
        {
            foreach (KeyValuePair<Part, Rectangle> kv in mParts)
            {
                if (kv.Value.Contains(p))
                    return kv.Key;
            }
            return Part.None;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            Part part = PartAt(e.Location);
            if (part == mHover)
                return;
            mHover = part;
            Cursor = part == Part.None ? Cursors.Default : Cursors.Hand;
            Invalidate();
            if (part == Part.UserImage && mIsLogin && UserImageEnter != null)
                UserImageEnter(this, EventArgs.Empty);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            mHover = Part.None;
            Invalidate();
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button != MouseButtons.Left)
                return;
            EventHandler handler = null;
            switch (PartAt(e.Location))
            {
                case Part.NoLogin: handler = NoLoginClick; break;
                case Part.Login: handler = LoginClick; break;
                case Part.Register: handler = RegisterClick; break;
                case Part.Profile: handler = ProfileClick; break;
                case Part.ScoreRules: handler = ScoreRulesClick; break;
                case Part.Logout: handler = LogoutClick; break;
            }
            if (handler != null)
                handler(this, EventArgs.Empty);
        }

        #endregion

        #region Painting

        private void Link(Graphics g, Part part, string text, Font font, ref int x, int y)
        {
            if (string.IsNullOrEmpty(text))
                return;
            Size size = TextRenderer.MeasureText(g, text, font);
            Rectangle r = new Rectangle(x, y, size.Width, size.Height);
            mParts[part] = r;
            using (Font f = part == mHover ? new Font(font, FontStyle.Underline) : null)
                GuiHelper.DrawText(g, text, f ?? font, r, mColor, Color.Transparent, ContentAlignment.MiddleLeft);
            x = r.Right + 2;
        }

        private void Separator(Graphics g, ref int x, int y, Font font)
        {
            string split = mSplitLogin.Length > 0 ? mSplitLogin : "|";
            Size size = TextRenderer.MeasureText(g, split, font);
            GuiHelper.DrawText(g, split, font, new Rectangle(x, y, size.Width, size.Height), mColor, Color.Transparent, ContentAlignment.MiddleLeft);
            x += size.Width + 2;
        }

        private void Button(Graphics g, Part part, string text, Size size, int x, int y)
        {
            if (string.IsNullOrEmpty(text))
                return;
            Rectangle r = new Rectangle(new Point(x, y), size);
            mParts[part] = r;
            Color fill = part == mHover ? Color.FromArgb(80, Color.White) : Color.FromArgb(40, Color.White);
            g.FillRectangle(GuiHelper.GetCacheBrush(fill), r);
            g.DrawRectangle(GuiHelper.GetCachePen(Color.FromArgb(120, mColor)), r.X, r.Y, r.Width - 1, r.Height - 1);
            GuiHelper.DrawText(g, text, tbFontLogin, r, mColor, Color.Transparent, ContentAlignment.MiddleCenter, true, true);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            mParts.Clear();

            Rectangle bg = new Rectangle(0, Math.Max(0, (Height - mSizeUserBg.Height) / 2), mSizeUserBg.Width, mSizeUserBg.Height);
            g.FillRectangle(GuiHelper.GetCacheBrush(mColorUserBg), bg);
            Image picture = mIsLogin ? (mUserImage ?? mImageUser ?? mImageUserDefault) : mImageUserDefault;
            Rectangle pic = GuiHelper.AlignRectangle(bg, mSizeUser, ContentAlignment.MiddleCenter);
            if (picture != null)
                g.DrawImage(picture, pic);
            mParts[Part.UserImage] = bg;

            int left = bg.Right + 6;
            int y = bg.Top;
            if (!mIsLogin)
            {
                if (mTitleLogin.Length > 0)
                {
                    GuiHelper.DrawText(g, mTitleLogin, tbFontButton, new Rectangle(left, y, Width - left, tbFontButton.Height), mColor, Color.Transparent, ContentAlignment.MiddleLeft, true, true);
                    y += tbFontButton.Height + 2;
                }
                Rectangle noLogin = new Rectangle(new Point(left, y), mSizeNoLogin);
                if (mTextNoLogin.Length > 0)
                {
                    mParts[Part.NoLogin] = noLogin;
                    using (Font f = mHover == Part.NoLogin ? new Font(tbFontNoLogin, FontStyle.Underline) : null)
                        GuiHelper.DrawText(g, mTextNoLogin, f ?? tbFontNoLogin, noLogin, mColor, Color.Transparent, ContentAlignment.MiddleLeft, true, true);
                    y = noLogin.Bottom + 4;
                }
                Button(g, Part.Login, mTextLogin, mSizeLogin, left, y);
                Button(g, Part.Register, mTextRegister, mSizeRegister, left + (mTextLogin.Length > 0 ? mSizeLogin.Width + 4 : 0), y);
            }
            else
            {
                Font font = tbFontButton;
                string name = mUserName;
                foreach (string extra in new[] { mTextGrade, mTextRank, mTextAchievement })
                {
                    if (extra.Length > 0)
                        name += " " + extra;
                }
                int count = mNewMsgCount > 0 ? mNewMsgCount : mShowMsgCount;
                int nameWidth = Width - left - (count > 0 ? mSizeMsg.Width + 2 : 0);
                Size nameSize;
                using (Font bold = new Font(font, FontStyle.Bold))
                {
                    nameSize = TextRenderer.MeasureText(g, name, bold);
                    GuiHelper.DrawText(g, name, bold, new Rectangle(left, y, nameWidth, font.Height + 2), mColor, Color.Transparent, ContentAlignment.MiddleLeft, true, true);
                }
                if (count > 0)
                {
                    string msg = mTextMessage.Length > 0 ? mTextMessage + count : count.ToString();
                    Rectangle badge = new Rectangle(Math.Min(left + nameSize.Width + 2, Width - mSizeMsg.Width), y + 1, Math.Max(mSizeMsg.Width, TextRenderer.MeasureText(msg, Font).Width), mSizeMsg.Height);
                    g.FillRectangle(GuiHelper.GetCacheBrush(Color.FromArgb(230, 30, 30)), badge);
                    GuiHelper.DrawText(g, msg, Font, badge, Color.White, Color.Transparent, ContentAlignment.MiddleCenter);
                }
                y += font.Height + 3;
                string score = (mTextScore + " " + mScore + "  " + mTextScoreEx + " " + mScoreUseable).Trim();
                if (mMsgDiamond > 0)
                    score += "  \u2666" + mMsgDiamond;
                GuiHelper.DrawText(g, score, font, new Rectangle(left, y, Width - left, font.Height + 2), mColor, Color.Transparent, ContentAlignment.MiddleLeft, true, true);
                y += font.Height + 3;
                if (mStatus.Length > 0)
                {
                    GuiHelper.DrawText(g, mStatus, font, new Rectangle(left, y, Width - left, font.Height + 2), mColor, Color.Transparent, ContentAlignment.MiddleLeft, true, true);
                    y += font.Height + 3;
                }
                int x = left;
                Link(g, Part.Profile, mTextProfile.Length > 0 ? mTextProfile : mTextMyCenter, font, ref x, y);
                if (mTextScoreRules.Length > 0)
                {
                    if (x > left)
                        Separator(g, ref x, y, font);
                    Link(g, Part.ScoreRules, mTextScoreRules, font, ref x, y);
                }
                if (mTextLogout.Length > 0)
                {
                    if (x > left)
                        Separator(g, ref x, y, font);
                    Link(g, Part.Logout, mTextLogout, font, ref x, y);
                }
            }
            base.OnPaint(e);
        }

        #endregion
    }
}
