using System.Reflection;
using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbListView
    {
        /// <summary>Turns the drawing through a back buffer of a list on or off.</summary>
        public static void SetListViewDoubleBuffer(ListView listView, bool value)
        {
            if (listView == null)
                return;
            PropertyInfo property = typeof(Control).GetProperty("DoubleBuffered", BindingFlags.Instance | BindingFlags.NonPublic);
            if (property != null)
                property.SetValue(listView, value, null);
        }
    }
}
