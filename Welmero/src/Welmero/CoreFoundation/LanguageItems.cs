namespace Welmero.CoreFoundation
{
    /// <summary>
    /// Keys of texts the windows look up by name (LanguageItems.X), and the texts a language
    /// gives for them (Language.Items.X).
    /// </summary>
    public class LanguageItems
    {
        public const string lblPrev = "lblPrev";
        public const string Save = "Save";
        public const string Cancel = "Cancel";
        public const string Album = "Album";
        public const string lblContentFormat = "lblContentFormat";
        public const string Artist = "Artist";
        public const string Title = "Title";
        public const string Genre = "Genre";
        public const string colon = "colon";
        public const string Year = "Year";
        public const string AlbumCoverFromWeb = "AlbumCoverFromWeb";
        public const string AlbumCoverChoose = "AlbumCoverChoose";
        public const string lblNext = "lblNext";
        public const string EditMusic = "EditMusic";

        private readonly LanguageInterface mLanguage;

        public LanguageItems(LanguageInterface language)
        {
            mLanguage = language;
        }

        /// <summary>"{0}({1}){2}": a file name, its number, its extension.</summary>
        public string sFilenameandNumber
        {
            get { return Text("sFilenameandNumber", "{0}({1}){2}"); }
        }

        /// <summary>"{0}({1}){2}": a folder name, its number, its extension.</summary>
        public string sFolderandNumber
        {
            get { return Text("sFolderandNumber", "{0}({1}){2}"); }
        }

        private string Text(string key, string format)
        {
            string text = mLanguage.GetString(key);
            return text == key ? format : text;
        }
    }

    public partial class LanguageInterface
    {
        /// <summary>Texts of this language by name.</summary>
        public LanguageItems Items
        {
            get { return new LanguageItems(this); }
        }
    }
}
