using System;

namespace Welmero.Device
{
    /// <summary>How a note's content is written: as HTML (the notes application's own form) or as plain text.</summary>
    public enum ContentType
    {
        Html = 0,
        HtmlType = Html,
        Text = 1,
        RichText = 2,
        /// <summary>Plain text with links to the note's attachments.</summary>
        TextAndAttachment = 3,
        /// <summary>A record kept encrypted (Common.DecryptoString gives its text).</summary>
        vRecord = 4,
    }

    /// <summary>
    /// One note of the phone's notes (the sync service's data class com.apple.Notes). Identifier is
    /// the phone's record id, empty for a note not yet on the phone.
    /// </summary>
    public class Note
    {
        public Note()
        {
            Identifier = string.Empty;
            Subject = string.Empty;
            Content = string.Empty;
            ContentType = ContentType.Text;
            DateCreated = DateTime.Now;
            DateModified = DateCreated;
        }

        public string Identifier { get; set; }
        public string Subject { get; set; }
        /// <summary>The subject under the name the list shows it by.</summary>
        public string Title { get { return Subject; } set { Subject = value; } }
        public string Content { get; set; }
        public ContentType ContentType { get; set; }
        public DateTime DateCreated { get; set; }
        public DateTime DateModified { get; set; }
        public ChangeType ChangeType { get; set; }

        /// <summary>Takes the editor's content, which is HTML.</summary>
        public void Write(string html)
        {
            Content = html ?? string.Empty;
            ContentType = ContentType.Html;
        }
    }
}
