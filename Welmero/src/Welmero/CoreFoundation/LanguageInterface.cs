using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Windows.Forms;
using System.Xml;

namespace Welmero.CoreFoundation
{
    /// <summary>One language file of the language folder.</summary>
    public class LangInfo
    {
        /// <summary>Culture name of the language, e.g. "zh-CN"; also the file's name without extension.</summary>
        public string LangName { get; set; }

        /// <summary>The language's name in that language.</summary>
        public string LocalName { get; set; }

        /// <summary>The name shown in the language lists of the settings.</summary>
        public string LangDisplayName { get; set; }

        public string FilePath { get; set; }

        public override string ToString()
        {
            return LangDisplayName;
        }
    }

    /// <summary>
    /// The program's texts. Each language is an XML file in the language folder:
    /// <code>
    /// &lt;Language LangName="zh-CN" LocalName="..." DisplayName="..."&gt;
    ///   &lt;String Key="MainForm_Text"&gt;text&lt;/String&gt;
    /// &lt;/Language&gt;
    /// </code>
    /// The file of the requested culture is used, else one of the same parent language, else the
    /// first file found. A key that the language does not hold reads as the key itself.
    /// </summary>
    public partial class LanguageInterface
    {
        private static LanguageInterface sInstance;
        private static readonly object SyncRoot = new object();

        private readonly string mFolder;
        private readonly List<LangInfo> mLanguages = new List<LangInfo>();
        private readonly Dictionary<string, string> mStrings = new Dictionary<string, string>(StringComparer.Ordinal);
        private LangInfo mCurrent;

        public LanguageInterface(string langFolder, CultureInfo culture)
        {
            mFolder = langFolder;
            LoadLanguages();
            mCurrent = ChooseLanguage(culture ?? CultureInfo.CurrentCulture);
            LoadStrings(mCurrent);
            lock (SyncRoot)
            {
                // The first language made is the one the rest of the program shares.
                if (sInstance == null)
                    sInstance = this;
            }
        }

        /// <summary>The shared language, made from the language folder and the current culture on first use.</summary>
        public static LanguageInterface Instance()
        {
            return Instance(CultureInfo.CurrentCulture);
        }

        /// <summary>The shared language; the culture applies only when it is made here.</summary>
        public static LanguageInterface Instance(CultureInfo culture)
        {
            lock (SyncRoot)
            {
                if (sInstance == null)
                    sInstance = new LanguageInterface(Folder.LangFolder, culture);
                return sInstance;
            }
        }

        public List<LangInfo> Languages
        {
            get { return mLanguages; }
        }

        /// <summary>The language in use; a plain entry named after the culture when the folder holds none.</summary>
        public LangInfo CurrentLanguage
        {
            get { return mCurrent; }
        }

        /// <summary>True when the language in use is a Chinese one.</summary>
        public bool isCn
        {
            get { return mCurrent != null && mCurrent.LangName.StartsWith("zh", StringComparison.OrdinalIgnoreCase); }
        }

        public string GetString(string key)
        {
            if (key == null)
                return string.Empty;
            string value;
            if (mStrings.TryGetValue(key, out value))
                return value;
            return key;
        }

        /// <summary>The texts many windows use, by their keys.</summary>
        public string Others
        {
            get { return GetString("Others"); }
        }

        public string StrPrompt
        {
            get { return GetString("StrPrompt"); }
        }

        public string StrNotChooseAnyItem
        {
            get { return GetString("StrNotChooseAnyItem"); }
        }

        /// <summary>Another name of <see cref="GetString"/>.</summary>
        public string GetValue(string key)
        {
            return GetString(key);
        }

        /// <summary>Fills the menu with one checkable item per language, named by LangName.</summary>
        public void InitLanguageMenu(ToolStripMenuItem menu)
        {
            if (menu == null)
                return;
            menu.DropDownItems.Clear();
            foreach (LangInfo lang in mLanguages)
            {
                if (menu.DropDownItems.ContainsKey(lang.LangName))
                    continue;
                ToolStripMenuItem item = new ToolStripMenuItem(lang.LocalName);
                item.Name = lang.LangName;
                item.Tag = lang;
                item.Checked = mCurrent != null && lang.LangName == mCurrent.LangName;
                menu.DropDownItems.Add(item);
            }
        }

        private void LoadLanguages()
        {
            if (string.IsNullOrEmpty(mFolder) || !Directory.Exists(mFolder))
                return;
            string[] files = Directory.GetFiles(mFolder, "*.xml");
            Array.Sort(files, StringComparer.OrdinalIgnoreCase);
            foreach (string file in files)
            {
                try
                {
                    using (XmlReader reader = XmlReader.Create(file))
                    {
                        reader.MoveToContent();
                        if (reader.Name != "Language")
                            continue;
                        string name = reader.GetAttribute("LangName");
                        if (string.IsNullOrEmpty(name))
                            name = Path.GetFileNameWithoutExtension(file);
                        string local = reader.GetAttribute("LocalName");
                        string display = reader.GetAttribute("DisplayName");
                        LangInfo info = new LangInfo();
                        info.LangName = name;
                        info.LocalName = string.IsNullOrEmpty(local) ? name : local;
                        info.LangDisplayName = string.IsNullOrEmpty(display) ? info.LocalName : display;
                        info.FilePath = file;
                        mLanguages.Add(info);
                    }
                }
                catch (Exception ex)
                {
                    Common.LogException(file + ": " + ex.Message);
                }
            }
        }

        private LangInfo ChooseLanguage(CultureInfo culture)
        {
            foreach (LangInfo lang in mLanguages)
            {
                if (string.Equals(lang.LangName, culture.Name, StringComparison.OrdinalIgnoreCase))
                    return lang;
            }
            string parent = culture.TwoLetterISOLanguageName;
            foreach (LangInfo lang in mLanguages)
            {
                if (lang.LangName.Split('-')[0].Equals(parent, StringComparison.OrdinalIgnoreCase))
                    return lang;
            }
            if (mLanguages.Count > 0)
                return mLanguages[0];
            LangInfo none = new LangInfo();
            none.LangName = culture.Name;
            none.LocalName = culture.NativeName;
            none.LangDisplayName = culture.NativeName;
            return none;
        }

        private void LoadStrings(LangInfo lang)
        {
            if (lang == null || string.IsNullOrEmpty(lang.FilePath))
                return;
            try
            {
                XmlDocument doc = new XmlDocument();
                doc.Load(lang.FilePath);
                foreach (XmlNode node in doc.DocumentElement.ChildNodes)
                {
                    XmlElement el = node as XmlElement;
                    if (el == null || el.Name != "String")
                        continue;
                    string key = el.GetAttribute("Key");
                    if (key.Length > 0)
                        mStrings[key] = el.InnerText;
                }
            }
            catch (Exception ex)
            {
                Common.LogException(lang.FilePath + ": " + ex.Message);
            }
        }
    }
}
