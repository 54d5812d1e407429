namespace Welmero.Components
{
    /// <summary>
    /// 按钮鼠标相应状态
    /// </summary>
    public enum tbMouseState
    {
        /// <summary>
        /// Explicit values keep each state's number fixed even if members are reordered.
        /// </summary>
        MouseDown = 0,
        MouseLeave = 1,
        MouseHover = 2,
        MouseMove = 3,
        MouseEnter = 4,
        MouseUp = 5,
        Disabled = 6,
    }
} 
