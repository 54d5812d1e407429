using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.Devices;
using ResourceStrings;
using SharePodLib;
namespace ErrorHandling
{
    internal class ErrorThrower
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ThrowCode(ErrorCode code)
        {
			ThrowError(code, string.Empty, false);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
        public static void ThrowCodeWithMessage(ErrorCode code, string message)
        {
			ThrowObjectMessage(code, message, false);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
        private static void ThrowError(ErrorCode code, string message, bool throwWarnings)
		{
			switch ((int)code)
			{
			case -128:
				if (throwWarnings)
				{
					throw new WarningException(Compose(16712, message));
				}
				return;
			case -127:
				if (throwWarnings)
				{
					throw new WarningException(Compose(16838, message));
				}
				return;
			case -126:
				if (throwWarnings)
				{
					throw new WarningException(Compose(16988, message));
				}
				return;
			case -125:
				throw new WarningException(Compose(17106, message));
			case -124:
				throw new WarningException(Compose(17360, message));
			case -123:
				throw new WarningException(Compose(17528, message));
			case -122:
				throw new WarningException(Compose(17714, message));
			case -121:
				if (throwWarnings)
				{
					throw new WarningException(Compose(17852, message));
				}
				return;

			case 0:
				return;
			case 1:
				throw new ArgumentException(message);
			case 2:
				throw new ApplicationException(Compose(18184, message));
			case 3:
				throw new ApplicationException(Compose(18266, message));
			case 4:
				throw new FileNotFoundException(Compose(18342, message));
			case 5:
				throw new InvalidOperationException(Compose(18416, message));
			case 6:
				throw new ApplicationException(Compose(18492, message));
			case 7:
				throw new OutOfMemoryException(message);
			case 8:
				throw new IndexOutOfRangeException(message);
			case 9:
				throw new SyntaxErrorException(Compose(18582, message));
			case 10:
				throw new ArgumentException(Compose(18610, message));
			case 11:
				throw new ArgumentException(Compose(18780, message));
			case 12:
				throw new ArgumentException(Compose(18882, message));
			case 13:
				throw new InvalidDataException(Compose(19032, message));
			case 14:
				throw new FileNotFoundException(Compose(19122, message));
			case 15:
				throw new InternalBufferOverflowException(Compose(19190, message));
			case 16:
				throw new InvalidOperationException(Compose(19286, message));
			case 17:
				throw new InvalidOperationException(Compose(19396, message));
			case 18:
				throw new ArgumentException(Compose(19534, message));
			case 19:
				throw new ArgumentException(Compose(19606, message));
			case 20:
				throw new ArgumentException(Compose(19684, message));
			case 21:
				throw new ArgumentException(Compose(19812, message));
			case 22:
				throw new ArgumentException(Compose(19872, message));
			case 23:
				throw new NotSupportedException(Compose(20024, message));
			case 24:
				throw new ApplicationException(Compose(20182, message));
			case 25:
				throw new InvalidOperationException(Compose(20448, message));
			case 26:
				throw new ApplicationException(Compose(20554, message));
			case 27:
				throw new InvalidOperationException(Compose(20702, message));
			case 28:
				throw new InvalidOperationException(Compose(20848, message));
			case 29:
				throw new ApplicationException(Compose(20966, message));
			case 30:
				throw new ApplicationException(Compose(21070, message));

			case 0x10000:
				throw new ApplicationException(Compose(21166, message));
			case 0x10001:
				throw new ApplicationException(Compose(21304, message));
			case 0x10002:
				throw new ApplicationException(Compose(21430, message));
			case 0x10004:
				throw new ApplicationException(Compose(21554, message));
			case 0x10005:
				throw new ApplicationException(Compose(21686, message));
			case 0x10006:
				throw new ApplicationException(Compose(21812, message));
			case 0x10008:
				throw new ApplicationException(Compose(21936, message));
			case 0x10009:
				throw new ApplicationException(Compose(22088, message));
			case 0x1000A:
				throw new ApplicationException(Compose(22240, message));
			case 0x1000B:
				throw new ApplicationException(Compose(22406, message));
			case 0x1000D:
				throw new ApplicationException(Compose(22522, message));
			case 0x1000E:
				throw new ApplicationException(Compose(22636, message));
			case 0x1000F:
				throw new ApplicationException(Compose(22738, message));
			case 0x10010:
				throw new ApplicationException(Compose(22852, message));
			case 0x10011:
				throw new ApplicationException(Compose(22954, message));
			case 0x10012:
				throw new ApplicationException(Compose(23136, message));
			case 0x10013:
				throw new ApplicationException(Compose(23322, message));
			case 0x10014:
				throw new ApplicationException(Compose(23474, message));
			case 0x10015:
				throw new ApplicationException(Compose(23602, message));
			case 0x10016:
				throw new ApplicationException(Compose(23760, message));
			case 0x10017:
				throw new ApplicationException(Compose(23908, message));
			case 0x10018:
				throw new ApplicationException(Compose(24028, message));
			case 0x1001A:
				throw new ApplicationException(Compose(24214, message));
			case 0x1001B:
				throw new ApplicationException(Compose(24328, message));
			case 0x1001D:
				throw new ApplicationException(Compose(24438, message));
			case 0x1001E:
				throw new ApplicationException(Compose(24614, message));
			case 0x1001F:
				throw new ApplicationException(Compose(24780, message));
			case 0x10020:
				throw new ApplicationException(Compose(24942, message));
			case 0x10021:
				throw new ApplicationException(Compose(25076, message));
			case 0x10022:
				throw new ApplicationException(Compose(25236, message));

			case 0x10100:
				throw new SyntaxErrorException(Compose(25398, message));
			case 0x10101:
				throw new SyntaxErrorException(Compose(25512, message));
			case 0x10102:
				throw new SyntaxErrorException(Compose(25656, message));
			case 0x10103:
				throw new SyntaxErrorException(Compose(25796, message));
			case 0x10104:
				throw new SyntaxErrorException(Compose(25912, message));
			case 0x10105:
				throw new SyntaxErrorException(Compose(26050, message));
			case 0x10106:
				throw new SyntaxErrorException(Compose(26188, message));
			case 0x10107:
				throw new SyntaxErrorException(Compose(26318, message));
			case 0x10108:
				throw new SyntaxErrorException(Compose(26424, message));
			case 0x10109:
				throw new SyntaxErrorException(Compose(26546, message));
			case 0x1010C:
				throw new SyntaxErrorException(Compose(26668, message));
			case 0x1010D:
				throw new SyntaxErrorException(Compose(26852, message));
			case 0x1010E:
				throw new SyntaxErrorException(Compose(26966, message));
			case 0x1010F:
				throw new SyntaxErrorException(Compose(27062, message));

			case 0x10200:
				throw new ApplicationException(Compose(27182, message));
			case 0x10201:
				throw new ApplicationException(Compose(27288, message));
			case 0x10202:
				throw new ApplicationException(Compose(27432, message));
			case 0x10203:
				throw new ApplicationException(Compose(27540, message));
			case 0x10204:
				throw new ApplicationException(Compose(27624, message));
			case 0x10205:
				throw new ApplicationException(Compose(27762, message));
			case 0x10206:
				throw new ApplicationException(Compose(27888, message));
			case 0x10207:
				throw new ApplicationException(Compose(27980, message));
			case 0x10208:
				throw new ApplicationException(Compose(28092, message));
			case 0x10209:
				throw new ApplicationException(Compose(28200, message));
			case 0x1020A:
				throw new ApplicationException(Compose(28324, message));
			case 0x1020B:
				throw new ApplicationException(Compose(28458, message));
			case 0x1020C:
				throw new ApplicationException(Compose(28560, message));
			case 0x1020D:
				throw new ApplicationException(Compose(28668, message));
			case 0x1020E:
				throw new ApplicationException(Compose(28774, message));

			case 0x10300:
				throw new ApplicationException(Compose(28974, message));
			case 0x10301:
				throw new ApplicationException(Compose(29080, message));
			case 0x10302:
				throw new ApplicationException(Compose(29174, message));
			case 0x10303:
				throw new ApplicationException(Compose(29312, message));
			case 0x10304:
				throw new ApplicationException(Compose(29442, message));
			case 0x10305:
				throw new ApplicationException(Compose(29526, message));
			case 0x10306:
				throw new ApplicationException(Compose(29658, message));
			case 0x10307:
				throw new ApplicationException(Compose(29788, message));
			case 0x10308:
				throw new ApplicationException(Compose(29876, message));
			case 0x10309:
				throw new ApplicationException(Compose(29962, message));
			case 0x1030A:
				throw new ApplicationException(Compose(30064, message));
			case 0x1030B:
				throw new ApplicationException(Compose(30190, message));
			case 0x1030C:
				throw new ApplicationException(Compose(30292, message));
			case 0x1030D:
				throw new ApplicationException(Compose(30450, message));
			case 0x1030E:
				throw new ApplicationException(Compose(30584, message));
			case 0x1030F:
				throw new ApplicationException(Compose(30700, message));
			case 0x10310:
				throw new ApplicationException(Compose(30828, message));
			case 0x10311:
				throw new ApplicationException(Compose(30956, message));
			case 0x10312:
				throw new ApplicationException(Compose(31076, message));
			case 0x10313:
				throw new ApplicationException(Compose(31180, message));
			case 0x10314:
				throw new ApplicationException(Compose(31306, message));

			case 0x10400:
				throw new ApplicationException(Compose(31338, message));
			case 0x10401:
				throw new ApplicationException(Compose(31388, message));
			case 0x10402:
				throw new ApplicationException(Compose(31438, message));
			case 0x10403:
				throw new ApplicationException(Compose(31488, message));
			case 0x10404:
				throw new ApplicationException(Compose(31562, message));
			case 0x10405:
				throw new ApplicationException(Compose(31624, message));
			case 0x10406:
				throw new ApplicationException(Compose(31690, message));
			case 0x10407:
				throw new ApplicationException(Compose(31748, message));
			case 0x10408:
				throw new ApplicationException(Compose(31812, message));
			}
			throw new InvalidEnumArgumentException(string.Concat(StringLookup.p18xvyBBA(31882), code));
		}

		private static string Compose(int textId, string message)
		{
			return string.Concat(StringLookup.p18xvyBBA(textId), message);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
        public static void ThrowCodeAsWarning(ErrorCode code)
        {
			ThrowError(code, string.Empty, true);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
        public static void ThrowWarningWithMessage(ErrorCode code, string message)
        {
			ThrowError(code, message, true);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
        public ErrorThrower()
        {
			App.Startup.StartupHelper.Initialize();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool AlwaysTrue()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool AlwaysFalse()
		{
			return false;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ThrowObjectMessage(ErrorCode code, object message, bool throwWarnings)
		{
			ThrowError(code, (string)message, throwWarnings);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConcatMessage(object first, object second)
		{
			return string.Concat((string)first, (string)second);
		}
	}
}
namespace AppHost
{
	[GeneratedCode("MyTemplate", "8.0.0.0")]
	[EditorBrowsable(EditorBrowsableState.Never)]
	internal class MyApplication : ApplicationBase
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		[DebuggerNonUserCode]
		public MyApplication()
		{
			Initialize();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void Initialize()
		{
			App.Startup.StartupHelper.Initialize();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsReady()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsDisabled()
		{
			return false;
		}
	}
}
namespace ComputerHost
{
	[GeneratedCode("MyTemplate", "8.0.0.0")]
	[EditorBrowsable(EditorBrowsableState.Never)]
	internal class MyComputer : Computer
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		[DebuggerHidden]
		[EditorBrowsable(EditorBrowsableState.Never)]
		public MyComputer()
		{
			App.Startup.StartupHelper.Initialize();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsEnabled()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsInactive()
		{
			return false;
		}
	}
}
