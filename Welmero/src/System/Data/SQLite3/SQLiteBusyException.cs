/*
 * Execution exception subtype with no extra state; its constructors pass the message and cause
 * unchanged to the base.
 */
using System;

namespace System.Data.SQLite3
{
	[Serializable]
	public class SQLiteBusyException : SQLiteExecutionException
	{
		#region Standard Constructors

		public SQLiteBusyException(string message) : base(message) {
		}

		public SQLiteBusyException(string message, Exception cause) : base(message, cause) {
		}

		#endregion
	}
}
