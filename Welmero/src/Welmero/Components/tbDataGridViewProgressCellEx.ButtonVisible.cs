namespace Welmero.Components
{
    public partial class tbDataGridViewProgressCellEx
    {
        /// <summary>The cell's button shown (the other version's name of tbShowButton).</summary>
        public bool tbButtonVisible
        {
            get { return tbShowButton; }
            set { tbShowButton = value; Invalidate(); }
        }

        private bool mProgressShown = true;

        /// <summary>
        /// The cell shows its progress (a bar while a job runs): False hides the bar, so a cell
        /// still in a progress style shows its text only. Read, it is also False while the cell's
        /// row or column is hidden.
        /// </summary>
        public new bool Visible
        {
            get { return base.Visible && mProgressShown; }
            set
            {
                mProgressShown = value;
                if (!value && (tbProgressStyle == StyleProgress || tbProgressStyle == StyleDownloadProgress || tbProgressStyle == StyleUnsureProgress))
                    tbProgressStyle = StyleText;
                Invalidate();
            }
        }
    }
}
