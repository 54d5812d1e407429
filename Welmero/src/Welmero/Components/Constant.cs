namespace Welmero.Components
{
    /// <summary>
    /// Names the other version's local music list shares: the grid's columns (the file's path and
    /// the play button) and the language-key prefixes of its texts.
    /// </summary>
    public static class Constant
    {
        /// <summary>The column that holds the song's file path.</summary>
        public const string File_Path = "File";
        /// <summary>The column of the row's play button.</summary>
        public const string Local_BtnFirstCol = "CellButton";
        /// <summary>The prefix of the local music list's language keys.</summary>
        public const string CONST_Form_Text = "frmMusicLocal";
        /// <summary>The language key of the title of the program's notices.</summary>
        public const string CONST_Global_TipTitle = "Global_TipTitle";
    }
}
