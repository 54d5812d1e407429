using System;

namespace System.Data.SQLite3
{
	/// <summary>
	/// Raised when a statement fails while it runs; SQLiteBusyException narrows it to a busy or
	/// locked database.
	/// </summary>
	[Serializable]
	public class SQLiteExecutionException : ApplicationException
	{
		public SQLiteExecutionException(string message) : base(message) {
		}

		public SQLiteExecutionException(string message, Exception cause) : base(message, cause) {
		}
	}
}
