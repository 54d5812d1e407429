/*
 * Exception derived from ApplicationException that declares no members and can only be created
 * without a message.
 */
using System;

namespace System.Data.SQLite3
{
	[Serializable]
	public class SQLiteSyntaxException : ApplicationException
	{
	}
}
