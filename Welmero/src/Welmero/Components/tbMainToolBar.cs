using System.ComponentModel;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Tool bar of the main window: its items are the controls on it, laid out left to right and
    /// found by their names.
    /// </summary>
    public class tbMainToolBar : FlowLayoutPanel
    {
        private bool mDefault;

        public tbMainToolBar()
        {
            FlowDirection = FlowDirection.LeftToRight;
            WrapContents = false;
        }

        public tbMainToolBar(string name) : this()
        {
            Name = name;
        }

        /// <summary>Whether this is the bar of the window shown by default.</summary>
        [DefaultValue(false)]
        public bool Default
        {
            get { return mDefault; }
            set { mDefault = value; }
        }

        /// <summary>The bar's items, by position or by name.</summary>
        [Browsable(false)]
        public ControlCollection Items
        {
            get { return Controls; }
        }

        /// <summary>Whether the bar holds an item of that name.</summary>
        public bool Contains(string itemName)
        {
            return Controls.ContainsKey(itemName);
        }

        /// <summary>Takes the item of that name off the bar.</summary>
        public void Remove(string itemName)
        {
            Controls.RemoveByKey(itemName);
        }
    }
}
