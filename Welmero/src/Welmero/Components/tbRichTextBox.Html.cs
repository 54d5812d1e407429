using System.Drawing;
using System.Text;

namespace Welmero.Components
{
    public partial class tbRichTextBox
    {
        /// <summary>
        /// The text as the notes application writes it: one &lt;div&gt; a line, an empty line as
        /// &lt;div&gt;&lt;br&gt;&lt;/div&gt;, "&lt;" written as &amp;lt;.
        /// </summary>
        public string ToHtml()
        {
            StringBuilder html = new StringBuilder();
            foreach (string line in Text.Replace("\r\n", "\n").Split('\n'))
            {
                html.Append("<div>");
                html.Append(line.Length == 0 ? "<br>" : line.Replace("<", "&lt;"));
                html.Append("</div>");
            }
            return html.ToString();
        }

        /// <summary>The space between the lines of the text typed from now on (the whole text's, as SetLineSpace).</summary>
        public void SetNewLineSpacing(int points)
        {
            SetLineSpace(points);
        }

        /// <summary>The size of the text, in points.</summary>
        public void SetNewFontSize(float size)
        {
            if (Font.Size != size)
                Font = new Font(Font.FontFamily, size, Font.Style);
        }
    }
}
