namespace Welmero.CoreFoundation
{
    public partial class LanguageInterface
    {
        /// <summary>The text of a key, read as Language(key) (the key may be a number).</summary>
        public string this[string key]
        {
            get { return GetString(key); }
        }
    }
}
