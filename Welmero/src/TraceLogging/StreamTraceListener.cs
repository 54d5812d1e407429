/*
 * Trace listener that passes messages to a StreamWriter supplied later through SetWriter. Messages
 * are dropped until a writer is set, and each write is flushed at once under a lock object shared
 * with the caller.
 */
using System.IO;
using System.Diagnostics;
namespace TraceLogging
{
	
	internal partial class StreamTraceListener : TraceListener
	{
		
		private StreamWriter _writer;
		private object _syncRoot;
		
		#region Constructors
		
		public StreamTraceListener(object syncRoot)
		{
			InitializeListener(this);
			_syncRoot = syncRoot;
		}
		
		#endregion
		
		#region Methods
		
		public void SetWriter(StreamWriter writer)
		{
			_writer = writer;
		}

		public override void Write(string message)
		{
			if (_writer == null)
			{
				return;
			}
			// Locking on the object supplied by the caller makes writes wait for any other code
			// that locks the same object.
			lock (_syncRoot)
			{
				_writer.Write(message);
				_writer.Flush();
			}
		}
		
		public override void WriteLine(string message)
		{
			if (_writer == null)
			{
				return;
			}
			lock (_syncRoot)
			{
				_writer.WriteLine(message);
				_writer.Flush();
			}
		}
		
		#endregion
		
	}
	
}
