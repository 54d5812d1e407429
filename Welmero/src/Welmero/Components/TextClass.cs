/*
 * Bundles a piece of text with the color and font it should be drawn in, exposing all three
 * through read-only properties backed by private fields.
 */
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    public class TextClass
    {
        private string text;
        private System.Drawing.Color color;
        private System.Drawing.Font font;
        public string Text
        {
            // NoInlining stops the JIT from inlining this getter, so each read of Text is a real
            // method call; the Color and Font getters do the same.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            get
            {
                return this.text;
            }
        }
        public Color Color
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            get
            {
                return this.color;
            }
        }
        public Font Font
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            get
            {
                return this.font;
            }
        }
    }
}
