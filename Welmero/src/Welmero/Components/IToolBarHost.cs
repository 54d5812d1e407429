using System;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// A window that holds named tool bars (one per page) and their items. Every overload of
    /// CreateNewToolBarItem ends in one that takes all arguments: a missing index is -1 (last),
    /// a missing window or click handler is null.
    /// </summary>
    public interface IToolBarHost
    {
        event EventHandler MainToolBar_ItemClick;

        tbMainToolBar CreateNewToolBar(string toolBarName, Form bindingForm);
        tbMainToolBar CreateNewToolBar(string toolBarName, Form bindingForm, bool @default);

        tbButton CreateNewToolBarItem(string toolBarName, string itemName, string itemText, Image itemIcon);
        tbButton CreateNewToolBarItem(string toolBarName, string itemName, string itemText, Image itemIcon, EventHandler AddressofClickEvent);
        tbButton CreateNewToolBarItem(string toolBarName, Form bindingForm, string itemName, string itemText, Image itemIcon);
        tbButton CreateNewToolBarItem(string toolBarName, Form bindingForm, string itemName, string itemText, Image itemIcon, EventHandler AddressofClickEvent);
        tbButton CreateNewToolBarItem(string toolBarName, int index, string itemName, string itemText, Image itemIcon);
        tbButton CreateNewToolBarItem(string toolBarName, int index, string itemName, string itemText, Image itemIcon, EventHandler AddressofClickEvent);
        tbButton CreateNewToolBarItem(string toolBarName, Form bindingForm, int index, string itemName, string itemText, Image itemIcon);
        tbButton CreateNewToolBarItem(string toolBarName, Form bindingForm, int index, string itemName, string itemText, Image itemIcon, EventHandler AddressofClickEvent);
        Control CreateNewToolBarItem(string toolBarName, string itemName, Control ctl);
        Control CreateNewToolBarItem(string toolBarName, Form bindingForm, string itemName, Control ctl);
        Control CreateNewToolBarItem(string toolBarName, int index, string itemName, Control ctl);
        Control CreateNewToolBarItem(string toolBarName, Form bindingForm, int index, string itemName, Control ctl);

        /// <summary>The bar shown now, or null.</summary>
        tbMainToolBar GetToolBar();
        tbMainToolBar GetToolBar(string toolBarName);
        bool ContainsToolBar(string toolBarName);
        bool ContainsToolBarItem(string toolBarName, string itemName);
        void RemoveToolBar(string toolBarName);
        void RemoveToolBarItem(string toolBarName, string itemName);
    }
}
