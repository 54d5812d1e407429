namespace Welmero.Components
{
    public partial class tbDataGridView
    {
        /// <summary>
        /// Begins the setup (tbEndInit ends it): the grid starts empty, with no rows, groups or
        /// columns, for the caller to add its columns.
        /// </summary>
        public void tbInit()
        {
            Rows.Clear();
            mGroups.Clear();
            Columns.Clear();
        }
    }
}
