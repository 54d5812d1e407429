using System;
using System.Text;

namespace Welmero.CoreFoundation
{
    /// <summary>How <see cref="PinYinClass.MakePinYin"/> writes Chinese characters.</summary>
    [Flags]
    public enum PinYinOptions
    {
        None = 0,
        Default = 0,
        IgnoreTone = 0,
        All = 0,
        FullSpell = 0,
        Ascii = 0,
        XingmingLianxie = 0,
        kPinEnForAll = 0,
        /// <summary>Each word starts with a capital.</summary>
        UpperFirst = 1,
        /// <summary>Only the first letter of each character.</summary>
        FirstLetterOnly = 2,
        FisrtLetterOnly = FirstLetterOnly,
        FirstLetter = FirstLetterOnly,
        FirstChars = FirstLetterOnly,
        FirstSpell = FirstLetterOnly,
        Abbr = FirstLetterOnly,
        JustShortHand = FirstLetterOnly,
        kPinYinFirstLetterForUnicode = FirstLetterOnly,
        /// <summary>Words are kept apart by a space.</summary>
        SpaceShortHand = 4,
        /// <summary>Only the first character of the text is written.</summary>
        RetIniFirstWordString = 8
    }

    /// <summary>
    /// Letters for Chinese text, for sorting and searching by initials. A Chinese character is
    /// given as the first letter of its reading, found by its place in the GB2312 order (the
    /// common characters, sorted by reading); ASCII letters and digits stay, other signs go.
    /// </summary>
    public static class PinYinClass
    {
        // First GB2312 code of each initial's block among the common characters (0xB0A1 - 0xD7F9).
        private static readonly int[] Starts = { 0xB0A1, 0xB0C5, 0xB2C1, 0xB4EE, 0xB6EA, 0xB7A2, 0xB8C1, 0xB9FE, 0xBBF7, 0xBFA6, 0xC0AC, 0xC2E8, 0xC4C3, 0xC5B6, 0xC5BE, 0xC6DA, 0xC8BB, 0xC8F6, 0xCBFA, 0xCDDA, 0xCEF4, 0xD1B9, 0xD4D1, 0xD7FA };
        private const string Letters = "ABCDEFGHJKLMNOPQRSTWXYZ";

        private static Encoding sGb2312;

        private static Encoding Gb2312
        {
            get
            {
                if (sGb2312 == null)
                {
                    try { sGb2312 = Encoding.GetEncoding(936); }
                    catch (Exception) { sGb2312 = Encoding.ASCII; }
                }
                return sGb2312;
            }
        }

        /// <summary>The initial of a Chinese character ('\0' when it is none of the common ones).</summary>
        private static char Initial(char c)
        {
            byte[] b = Gb2312.GetBytes(new[] { c });
            if (b.Length != 2)
                return '\0';
            int code = b[0] << 8 | b[1];
            for (int i = 0; i < Letters.Length; i++)
            {
                if (code >= Starts[i] && code < Starts[i + 1])
                    return Letters[i];
            }
            return '\0';
        }

        public static string MakePinYin(string text, PinYinOptions options)
        {
            if (string.IsNullOrEmpty(text))
                return string.Empty;
            StringBuilder sb = new StringBuilder();
            bool newWord = true;
            foreach (char c in text)
            {
                string part;
                if (c < 128)
                {
                    if (!char.IsLetterOrDigit(c))
                    {
                        newWord = true;
                        continue;
                    }
                    part = c.ToString();
                }
                else
                {
                    char initial = Initial(c);
                    if (initial == '\0')
                    {
                        newWord = true;
                        continue;
                    }
                    part = initial.ToString();
                    newWord = true;
                }
                if ((options & PinYinOptions.SpaceShortHand) != 0 && newWord && sb.Length > 0)
                    sb.Append(' ');
                part = (options & PinYinOptions.UpperFirst) != 0 && newWord ? part.ToUpperInvariant() : part.ToLowerInvariant();
                sb.Append(part);
                newWord = c >= 128;
                if ((options & PinYinOptions.RetIniFirstWordString) != 0)
                    break;
            }
            return sb.ToString();
        }

        public static string GetPinYin(string text, PinYinOptions options)
        {
            return MakePinYin(text, options);
        }

        /// <summary>The first letter of the text's spelling, upper case ('#' when there is none).</summary>
        public static string GetFirstPinyin(string spelling)
        {
            foreach (char c in spelling ?? string.Empty)
            {
                if (char.IsLetter(c) && c < 128)
                    return char.ToUpperInvariant(c).ToString();
            }
            return "#";
        }
    }
}
