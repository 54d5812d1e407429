namespace Welmero.Components
{
    public partial class tbImageViewForm
    {
        /// <summary>A viewer that belongs to no program window (a window shows it on its own; no status line is told).</summary>
        public tbImageViewForm() : this(null)
        {
        }
    }
}
