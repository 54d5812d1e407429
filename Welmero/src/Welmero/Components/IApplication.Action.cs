namespace Welmero.Components
{
    public partial interface IApplication
    {
        /// <summary>
        /// The action the program was asked to do next (e.g. Install: open the phone's app list
        /// first); a screen that does it sets it back to None.
        /// </summary>
        ActionFuncType Action { get; set; }
    }
}
