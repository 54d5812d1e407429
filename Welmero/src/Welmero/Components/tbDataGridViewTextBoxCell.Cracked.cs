using Welmero.CoreFoundation;

namespace Welmero.Components
{
    // The cracked state of a package row (kept apart: it needs CoreFoundation's CrakedInfo).
    public partial class tbDataGridViewTextBoxCell
    {
        private CrakedInfo mCrackedInfo;

        /// <summary>Setting it (even to the default) turns the cracked mark on.</summary>
        public CrakedInfo CrackedInfo
        {
            get { return mCrackedInfo; }
            set
            {
                mCrackedInfo = value;
                mShowCrackedIcon = true;
                Invalidate();
            }
        }

        partial void CopyCracked(tbDataGridViewTextBoxCell cell)
        {
            cell.mCrackedInfo = mCrackedInfo;
        }
    }
}
