using System;
using System.Collections.Generic;
using System.Globalization;

namespace Welmero.Device
{
    /// <summary>
    /// The phone's notes, through the sync service's data class com.apple.Notes. A note's record
    /// holds its subject, content (HTML or plain text, as contentType says) and the dates it was
    /// created and last changed.
    /// </summary>
    public class iPhoneNote
    {
        private const string DataClass = "com.apple.Notes";
        private const string EntityName = "com.apple.notes.Note";
        private readonly iPhoneDevice mDevice;
        private readonly List<Note> mNotes = new List<Note>();

        public iPhoneNote(iPhoneDevice device)
        {
            mDevice = device;
        }

        /// <summary>The notes read by the last Load (with the changes sent since).</summary>
        public List<Note> Notes
        {
            get { return mNotes; }
        }

        /// <summary>Reads the notes from the phone; false when it could not be reached.</summary>
        public bool Load()
        {
            Dictionary<object, object> records = mDevice.GetSyncRecords(DataClass);
            mNotes.Clear();
            if (records == null)
            {
                return false;
            }
            foreach (KeyValuePair<object, object> record in records)
            {
                if (!(record.Value is Dictionary<object, object> fields))
                {
                    continue;
                }
                Note note = new Note();
                note.Identifier = Convert.ToString(record.Key, CultureInfo.InvariantCulture);
                note.Subject = Text(fields, "subject");
                note.Content = Text(fields, "content");
                note.ContentType = Text(fields, "contentType") == "text/plain" ? ContentType.Text : ContentType.Html;
                note.DateCreated = Date(fields, "dateCreated");
                note.DateModified = fields.ContainsKey("dateModified") ? Date(fields, "dateModified") : note.DateCreated;
                note.ChangeType = ChangeType.None;
                mNotes.Add(note);
            }
            return true;
        }

        /// <summary>
        /// Writes the notes to the phone as their ChangeType says: new ones (and any note the phone
        /// does not hold yet) are added, changed ones written, deleted ones removed. A new note whose
        /// subject and content a note on the phone has already is a conflict: the handler chooses to
        /// skip it, put it in the other's place, keep both, or stop. True when the phone took the
        /// changes.
        /// </summary>
        public bool Changes(List<Note> notes, SyncConflictEventHandler conflict)
        {
            if (notes == null || notes.Count == 0)
            {
                return false;
            }
            Dictionary<object, object> changes = new Dictionary<object, object>();
            List<Note> added = new List<Note>();
            List<Note> removed = new List<Note>();
            SyncConflictEventArgs answer = null;
            int nextId = NextIdentifier();
            foreach (Note note in notes)
            {
                if (note == null)
                {
                    continue;
                }
                bool onPhone = !string.IsNullOrEmpty(note.Identifier);
                if (note.ChangeType == ChangeType.Deleted)
                {
                    if (onPhone)
                    {
                        changes[note.Identifier] = string.Empty;
                    }
                    removed.Add(note);
                    continue;
                }
                if (!onPhone)
                {
                    Note existing = mNotes.Find(n => n.Subject == note.Subject && n.Content == note.Content);
                    if (existing != null)
                    {
                        if (answer == null || !answer.UnPrompt)
                        {
                            SyncConflictEventArgs e = new SyncConflictEventArgs { SrcData = note, DesData = existing, SelectType = SelectType.Skip };
                            conflict?.Invoke(e);
                            answer = e;
                        }
                        if (answer.SelectType == SelectType.Cancel)
                        {
                            break;
                        }
                        if (answer.SelectType == SelectType.Skip)
                        {
                            continue;
                        }
                        if (answer.SelectType == SelectType.Replace)
                        {
                            note.Identifier = existing.Identifier;
                            mNotes.Remove(existing);
                        }
                    }
                    if (string.IsNullOrEmpty(note.Identifier))
                    {
                        note.Identifier = (nextId++).ToString(CultureInfo.InvariantCulture);
                    }
                    added.Add(note);
                }
                changes[note.Identifier] = ToRecord(note);
            }
            if (changes.Count == 0)
            {
                return answer == null || answer.SelectType != SelectType.Cancel;
            }
            if (!mDevice.SendSyncChanges(DataClass, changes))
            {
                return false;
            }
            foreach (Note note in notes)
            {
                if (note != null && !removed.Contains(note) && changes.ContainsKey(note.Identifier ?? string.Empty))
                {
                    note.ChangeType = ChangeType.None;
                }
            }
            foreach (Note note in removed)
            {
                mNotes.RemoveAll(n => n.Identifier == note.Identifier);
            }
            foreach (Note note in added)
            {
                if (!mNotes.Contains(note))
                {
                    mNotes.Add(note);
                }
            }
            return true;
        }

        private int NextIdentifier()
        {
            int max = 0;
            foreach (Note note in mNotes)
            {
                if (int.TryParse(note.Identifier, NumberStyles.Integer, CultureInfo.InvariantCulture, out int id) && id > max)
                {
                    max = id;
                }
            }
            return max + 1;
        }

        private static Dictionary<object, object> ToRecord(Note note)
        {
            return new Dictionary<object, object>
            {
                { "com.apple.syncservices.RecordEntityName", EntityName },
                { "subject", note.Subject ?? string.Empty },
                { "content", note.Content ?? string.Empty },
                { "contentType", note.ContentType == ContentType.Html ? "text/html" : "text/plain" },
                { "dateCreated", note.DateCreated },
                { "dateModified", note.DateModified },
            };
        }

        private static string Text(Dictionary<object, object> fields, string key)
        {
            return fields.TryGetValue(key, out object value) && value != null ? Convert.ToString(value, CultureInfo.InvariantCulture) : string.Empty;
        }

        private static DateTime Date(Dictionary<object, object> fields, string key)
        {
            if (fields.TryGetValue(key, out object value))
            {
                if (value is DateTime date)
                {
                    return date;
                }
                if (DateTime.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture, DateTimeStyles.None, out DateTime parsed))
                {
                    return parsed;
                }
            }
            return DateTime.Now;
        }
    }
}
