namespace Welmero.Device
{
    /// <summary>
    /// The kind of home screen a page belongs to; it decides the page's grid, the dock's size and
    /// how many icons a folder holds. The screens name each kind in more than one way.
    /// </summary>
    public enum iPageType
    {
        None = 0,
        /// <summary>An iPhone or iPod touch of 3.5 inches: 4 columns by 4 rows, 4 in the dock, 12 in a folder.</summary>
        iPhoneType = 1,
        PageType_iPhone = iPhoneType,
        /// <summary>A 4 inch iPhone or iPod touch: 4 columns by 5 rows, 4 in the dock, 16 in a folder.</summary>
        DataItem = 2,
        PageType_Vertical = DataItem,
        /// <summary>An iPad held upright: 4 columns by 5 rows, 6 in the dock, 20 in a folder.</summary>
        Normal = 3,
        iPadType_V = Normal,
        PageType_iPad = Normal,
        /// <summary>An iPad held sideways: 5 columns by 4 rows, 6 in the dock, 20 in a folder.</summary>
        Main = 4,
        iPadType_H = Main,
        PageType_Horizontal = Main,
    }

    /// <summary>What a group of icons on the home screen is: a folder, or the newsstand.</summary>
    public enum iListType
    {
        Folder = 0,
        Normal = Folder,
        Newsstand = 1,
        Nav = Newsstand,
    }
}
