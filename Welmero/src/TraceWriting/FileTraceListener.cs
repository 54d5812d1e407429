/*
 * Sends trace output to a StreamWriter supplied through SetWriter and drops messages until one is
 * set; a lock serialises the writes and each one is flushed immediately.
 */
using System;
using System.IO;
using System.Windows.Forms;

namespace TraceWriting
{
	class FileTraceListener : System.Diagnostics.TraceListener
	{
		private StreamWriter _writer;
		private Object _syncRoot = new Object();

		public void SetWriter(StreamWriter writer)
		{
			_writer = writer;
		}

		public override void Write(string message)
		{
			if (_writer == null)
				return;

			lock (_syncRoot)
			{
				_writer.Write(message);
				_writer.Flush();
			}

		}

		public override void WriteLine(string message)
		{
			if (_writer == null)
				return;

			lock (_syncRoot)
			{
				_writer.WriteLine(message);
				_writer.Flush();
			}

		}
	}
}
