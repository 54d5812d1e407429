using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>Rich text box whose line spacing can be set.</summary>
    public partial class tbRichTextBox : RichTextBox
    {
        private const int EM_SETPARAFORMAT = 0x447;
        private const int SCF_ALL = 4;
        private const uint PFM_LINESPACING = 0x100;

        [StructLayout(LayoutKind.Sequential)]
        private struct PARAFORMAT2
        {
            public int cbSize;
            public uint dwMask;
            public short wNumbering, wReserved;
            public int dxStartIndent, dxRightIndent, dxOffset;
            public short wAlignment, cTabCount;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 32)]
            public int[] rgxTabs;
            public int dySpaceBefore, dySpaceAfter, dyLineSpacing;
            public short sStyle;
            public byte bLineSpacingRule, bOutlineLevel;
            public short wShadingWeight, wShadingStyle, wNumberingStart, wNumberingStyle, wNumberingTab, wBorderSpace, wBorderWidth, wBorders;
        }

        [DllImport("user32.dll")]
        private static extern IntPtr SendMessage(IntPtr hWnd, int msg, IntPtr wParam, ref PARAFORMAT2 lParam);

        /// <summary>
        /// Sets the space between the lines of the whole text, in points. The system's rich edit
        /// control does it; where the box is not that control (not on Windows) the text keeps
        /// single spacing.
        /// </summary>
        public void SetLineSpace(int points)
        {
            if (Environment.OSVersion.Platform != PlatformID.Win32NT)
                return;
            PARAFORMAT2 fmt = new PARAFORMAT2();
            fmt.cbSize = Marshal.SizeOf(fmt);
            fmt.dwMask = PFM_LINESPACING;
            fmt.dyLineSpacing = points * 20;
            fmt.bLineSpacingRule = 4;
            SendMessage(Handle, EM_SETPARAFORMAT, new IntPtr(SCF_ALL), ref fmt);
        }
    }
}
