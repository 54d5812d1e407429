/*
 * Turns an ErrorCode into either a quiet return or a thrown exception, choosing the exception type
 * from the code's integer value and putting a string looked up by numeric id in front of the
 * caller's message. Four public entry points feed one private switch. The ThrowIf pair passes
 * throwWarnings false, so a few negative codes pass quietly, while the WarnIf pair passes true, so
 * those same codes throw WarningException. All entry points but ThrowIfInvalidEnum reach the
 * switch through ValidateEnumValueFromObject, which casts its object message back to string. The
 * class also holds concatenation helpers, constant booleans and a constructor that runs bootstrap
 * initialization, and every method is marked NoInlining so each stays a separate call.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Runtime.CompilerServices;
using AppResources;

namespace ArgumentChecks
{
    internal partial class ArgumentGuard
    {
        /// <summary>
        /// Passes an empty message, so a thrown exception carries only the looked-up prefix, or an
        /// empty message for codes 1, 7 and 8. It goes straight to ValidateEnumValue with warnings
        /// off, so codes -128, -127, -126 and -121 return without throwing.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ThrowIfInvalidEnum(ErrorCode code)
        {
            ValidateEnumValue(code, string.Empty, false);
        }

        /// <summary>
        /// Same check as ThrowIfInvalidEnum, but the caller's text is appended after each prefix.
        /// The string travels through the object-taking overload and is cast back to string before
        /// the switch, so the outcome matches a direct call.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ThrowIfInvalidEnumWithMessage(ErrorCode code, string message)
        {
            ValidateEnumValueFromObject(code, message, false);
        }

        /// <summary>
        /// Worked trace: a code of 65540 with message "x" matches its case and throws
        /// ApplicationException whose text is the string for id 182406 followed by "x". A code of
        /// 65539 has no case, so it falls through to InvalidEnumArgumentException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static void ValidateEnumValue(ErrorCode code, string message, bool throwWarnings)
        {
            // The enum is switched on as its underlying int, so any integer stored in an ErrorCode
            // reaches these cases, whether or not it is a declared member.
            switch ((int)code)
            {
                // For codes -128, -127, -126 and -121, throwWarnings decides the result. With
                // false the method returns as if the code were zero, and with true it throws
                // WarningException. So a code of -128 passes ThrowIfInvalidEnum but throws from
                // WarnIfInvalidEnum.
                case -128:
                    if (!throwWarnings)
                    {
                        return;
                    }
                    throw new WarningException(StringTable.GetString(177564) + message);
                case -127:
                    if (!throwWarnings)
                    {
                        return;
                    }
                    throw new WarningException(StringTable.GetString(177690) + message);
                case -126:
                    if (!throwWarnings)
                    {
                        return;
                    }
                    throw new WarningException(StringTable.GetString(177840) + message);
                // Codes -125 through -122 do not check throwWarnings and throw WarningException in
                // both modes, even from the ThrowIf entry points.
                case -125: throw new WarningException(StringTable.GetString(177958) + message);
                case -124: throw new WarningException(StringTable.GetString(178212) + message);
                case -123: throw new WarningException(StringTable.GetString(178380) + message);
                case -122: throw new WarningException(StringTable.GetString(178566) + message);
                case -121:
                    if (!throwWarnings)
                    {
                        return;
                    }
                    throw new WarningException(StringTable.GetString(178704) + message);

                // Zero returns in both modes and is the one value that never throws.
                case 0:
                    return;
                // Codes 1, 7 and 8 pass the message on alone with no looked-up prefix. When the
                // message is empty, as from ThrowIfInvalidEnum, the exception text is empty too.
                case 1: throw new ArgumentException(message);
                case 2: throw new ApplicationException(StringTable.GetString(179036) + message);
                case 3: throw new ApplicationException(StringTable.GetString(179118) + message);
                case 4: throw new FileNotFoundException(StringTable.GetString(179194) + message);
                case 5: throw new InvalidOperationException(StringTable.GetString(179268) + message);
                case 6: throw new ApplicationException(StringTable.GetString(179344) + message);
                // The exception type is chosen by the code alone, so OutOfMemoryException here is
                // thrown like any other case, carrying the given message.
                case 7: throw new OutOfMemoryException(message);
                case 8: throw new IndexOutOfRangeException(message);
                case 9: throw new SyntaxErrorException(StringTable.GetString(179434) + message);
                case 10: throw new ArgumentException(StringTable.GetString(179462) + message);
                case 11: throw new ArgumentException(StringTable.GetString(179632) + message);
                case 12: throw new ArgumentException(StringTable.GetString(179734) + message);
                case 13: throw new InvalidDataException(StringTable.GetString(179884) + message);
                case 14: throw new FileNotFoundException(StringTable.GetString(179974) + message);
                case 15: throw new InternalBufferOverflowException(StringTable.GetString(180042) + message);
                case 16: throw new InvalidOperationException(StringTable.GetString(180138) + message);
                case 17: throw new InvalidOperationException(StringTable.GetString(180248) + message);
                case 18: throw new ArgumentException(StringTable.GetString(180386) + message);
                case 19: throw new ArgumentException(StringTable.GetString(180458) + message);
                case 20: throw new ArgumentException(StringTable.GetString(180536) + message);
                case 21: throw new ArgumentException(StringTable.GetString(180664) + message);
                case 22: throw new ArgumentException(StringTable.GetString(180724) + message);
                case 23: throw new NotSupportedException(StringTable.GetString(180876) + message);
                case 24: throw new ApplicationException(StringTable.GetString(181034) + message);
                case 25: throw new InvalidOperationException(StringTable.GetString(181300) + message);
                case 26: throw new ApplicationException(StringTable.GetString(181406) + message);
                case 27: throw new InvalidOperationException(StringTable.GetString(181554) + message);
                case 28: throw new InvalidOperationException(StringTable.GetString(181700) + message);
                case 29: throw new ApplicationException(StringTable.GetString(181818) + message);
                case 30: throw new ApplicationException(StringTable.GetString(181922) + message);

                // From here the cases come in blocks starting at 65536, 65792, 66048, 66304 and
                // 66560, each 256 apart. This block maps to ApplicationException and has no case
                // for 65539, 65543, 65548, 65561 or 65564, so those values reach the final
                // InvalidEnumArgumentException.
                case 65536: throw new ApplicationException(StringTable.GetString(182018) + message);
                case 65537: throw new ApplicationException(StringTable.GetString(182156) + message);
                case 65538: throw new ApplicationException(StringTable.GetString(182282) + message);
                case 65540: throw new ApplicationException(StringTable.GetString(182406) + message);
                case 65541: throw new ApplicationException(StringTable.GetString(182538) + message);
                case 65542: throw new ApplicationException(StringTable.GetString(182664) + message);
                case 65544: throw new ApplicationException(StringTable.GetString(182788) + message);
                case 65545: throw new ApplicationException(StringTable.GetString(182940) + message);
                case 65546: throw new ApplicationException(StringTable.GetString(183092) + message);
                case 65547: throw new ApplicationException(StringTable.GetString(183258) + message);
                case 65549: throw new ApplicationException(StringTable.GetString(183374) + message);
                case 65550: throw new ApplicationException(StringTable.GetString(183488) + message);
                case 65551: throw new ApplicationException(StringTable.GetString(183590) + message);
                case 65552: throw new ApplicationException(StringTable.GetString(183704) + message);
                case 65553: throw new ApplicationException(StringTable.GetString(183806) + message);
                case 65554: throw new ApplicationException(StringTable.GetString(183988) + message);
                case 65555: throw new ApplicationException(StringTable.GetString(184174) + message);
                case 65556: throw new ApplicationException(StringTable.GetString(184326) + message);
                case 65557: throw new ApplicationException(StringTable.GetString(184454) + message);
                case 65558: throw new ApplicationException(StringTable.GetString(184612) + message);
                case 65559: throw new ApplicationException(StringTable.GetString(184760) + message);
                case 65560: throw new ApplicationException(StringTable.GetString(184880) + message);
                case 65562: throw new ApplicationException(StringTable.GetString(185066) + message);
                case 65563: throw new ApplicationException(StringTable.GetString(185180) + message);
                case 65565: throw new ApplicationException(StringTable.GetString(185290) + message);
                case 65566: throw new ApplicationException(StringTable.GetString(185466) + message);
                case 65567: throw new ApplicationException(StringTable.GetString(185632) + message);
                case 65568: throw new ApplicationException(StringTable.GetString(185794) + message);
                case 65569: throw new ApplicationException(StringTable.GetString(185928) + message);
                case 65570: throw new ApplicationException(StringTable.GetString(186088) + message);

                // This block throws System.Data's SyntaxErrorException with a distinct prefix per
                // code. 65802 and 65803 have no case and fall through to the final throw.
                case 65792: throw new SyntaxErrorException(StringTable.GetString(186250) + message);
                case 65793: throw new SyntaxErrorException(StringTable.GetString(186364) + message);
                case 65794: throw new SyntaxErrorException(StringTable.GetString(186508) + message);
                case 65795: throw new SyntaxErrorException(StringTable.GetString(186648) + message);
                case 65796: throw new SyntaxErrorException(StringTable.GetString(186764) + message);
                case 65797: throw new SyntaxErrorException(StringTable.GetString(186902) + message);
                case 65798: throw new SyntaxErrorException(StringTable.GetString(187040) + message);
                case 65799: throw new SyntaxErrorException(StringTable.GetString(187170) + message);
                case 65800: throw new SyntaxErrorException(StringTable.GetString(187276) + message);
                case 65801: throw new SyntaxErrorException(StringTable.GetString(187398) + message);
                case 65804: throw new SyntaxErrorException(StringTable.GetString(187520) + message);
                case 65805: throw new SyntaxErrorException(StringTable.GetString(187704) + message);
                case 65806: throw new SyntaxErrorException(StringTable.GetString(187818) + message);
                case 65807: throw new SyntaxErrorException(StringTable.GetString(187914) + message);

                // 66048 through 66062 form an unbroken run, each mapping to ApplicationException
                // with its own prefix.
                case 66048: throw new ApplicationException(StringTable.GetString(188034) + message);
                case 66049: throw new ApplicationException(StringTable.GetString(188140) + message);
                case 66050: throw new ApplicationException(StringTable.GetString(188284) + message);
                case 66051: throw new ApplicationException(StringTable.GetString(188392) + message);
                case 66052: throw new ApplicationException(StringTable.GetString(188476) + message);
                case 66053: throw new ApplicationException(StringTable.GetString(188614) + message);
                case 66054: throw new ApplicationException(StringTable.GetString(188740) + message);
                case 66055: throw new ApplicationException(StringTable.GetString(188832) + message);
                case 66056: throw new ApplicationException(StringTable.GetString(188944) + message);
                case 66057: throw new ApplicationException(StringTable.GetString(189052) + message);
                case 66058: throw new ApplicationException(StringTable.GetString(189176) + message);
                case 66059: throw new ApplicationException(StringTable.GetString(189310) + message);
                case 66060: throw new ApplicationException(StringTable.GetString(189412) + message);
                case 66061: throw new ApplicationException(StringTable.GetString(189520) + message);
                case 66062: throw new ApplicationException(StringTable.GetString(189626) + message);

                // 66304 through 66324 form an unbroken run, each mapping to ApplicationException
                // with its own prefix.
                case 66304: throw new ApplicationException(StringTable.GetString(189826) + message);
                case 66305: throw new ApplicationException(StringTable.GetString(189932) + message);
                case 66306: throw new ApplicationException(StringTable.GetString(190026) + message);
                case 66307: throw new ApplicationException(StringTable.GetString(190164) + message);
                case 66308: throw new ApplicationException(StringTable.GetString(190294) + message);
                case 66309: throw new ApplicationException(StringTable.GetString(190378) + message);
                case 66310: throw new ApplicationException(StringTable.GetString(190510) + message);
                case 66311: throw new ApplicationException(StringTable.GetString(190640) + message);
                case 66312: throw new ApplicationException(StringTable.GetString(190728) + message);
                case 66313: throw new ApplicationException(StringTable.GetString(190814) + message);
                case 66314: throw new ApplicationException(StringTable.GetString(190916) + message);
                case 66315: throw new ApplicationException(StringTable.GetString(191042) + message);
                case 66316: throw new ApplicationException(StringTable.GetString(191144) + message);
                case 66317: throw new ApplicationException(StringTable.GetString(191302) + message);
                case 66318: throw new ApplicationException(StringTable.GetString(191436) + message);
                case 66319: throw new ApplicationException(StringTable.GetString(191552) + message);
                case 66320: throw new ApplicationException(StringTable.GetString(191680) + message);
                case 66321: throw new ApplicationException(StringTable.GetString(191808) + message);
                case 66322: throw new ApplicationException(StringTable.GetString(191928) + message);
                case 66323: throw new ApplicationException(StringTable.GetString(192032) + message);
                case 66324: throw new ApplicationException(StringTable.GetString(192158) + message);

                // 66560 through 66568 form the last unbroken run, again ApplicationException with
                // its own prefix.
                case 66560: throw new ApplicationException(StringTable.GetString(192190) + message);
                case 66561: throw new ApplicationException(StringTable.GetString(192240) + message);
                case 66562: throw new ApplicationException(StringTable.GetString(192290) + message);
                case 66563: throw new ApplicationException(StringTable.GetString(192340) + message);
                case 66564: throw new ApplicationException(StringTable.GetString(192414) + message);
                case 66565: throw new ApplicationException(StringTable.GetString(192476) + message);
                case 66566: throw new ApplicationException(StringTable.GetString(192542) + message);
                case 66567: throw new ApplicationException(StringTable.GetString(192600) + message);
                case 66568: throw new ApplicationException(StringTable.GetString(192664) + message);
            }
            // Reached by every value without a case. Unlike the other throws, the caller's message
            // is dropped, and the text is the looked-up prefix followed by the enum's ToString
            // output for the code.
            throw new InvalidEnumArgumentException(StringTable.GetString(192734) + code);
        }

        /// <summary>
        /// Warnings on: the four codes that ThrowIfInvalidEnum lets pass throw WarningException
        /// here, and every other code behaves as in ThrowIfInvalidEnum. The message is empty, so
        /// prefixes stand alone.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void WarnIfInvalidEnum(ErrorCode code)
        {
            ValidateEnumValueFromObject(code, string.Empty, true);
        }

        /// <summary>
        /// Same as WarnIfInvalidEnum, with the caller's text appended after each prefix.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void WarnIfInvalidEnumWithMessage(ErrorCode code, string message)
        {
            ValidateEnumValueFromObject(code, message, true);
        }

        /// <summary>
        /// Runs the static bootstrap through InitializeRuntime before handing the new instance to
        /// InitializeInstance. Both steps run on every construction, in that order.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ArgumentGuard()
        {
            InitializeRuntime();
            InitializeInstance(this);
        }

        /// <summary>
        /// Returns a constant through a real call, because NoInlining keeps the JIT from replacing
        /// the call with the value at call sites.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool AlwaysTrue()
        {
            return true;
        }

        /// <summary>
        /// Constant counterpart of AlwaysTrue, likewise kept as a real call by NoInlining.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool AlwaysFalse()
        {
            return false;
        }

        /// <summary>
        /// Accepts the message as object so callers can pass it untyped.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ValidateEnumValueFromObject(ErrorCode code, object message, bool throwWarnings)
        {
            // The cast lets a null message through as a null string but throws
            // InvalidCastException for any object that is not a string.
            ValidateEnumValue(code, (string)message, throwWarnings);
        }

        /// <summary>
        /// Returns the joined string typed as object.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatStrings(object first, object second)
        {
            // Both arguments must be strings or null. A null is joined as empty, so ("ab", null)
            // gives "ab", while any other type throws InvalidCastException at the cast.
            return string.Concat((string)first, (string)second);
        }

        /// <summary>
        /// Accepts any objects and returns the joined string typed as object.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatObjects(object first, object second)
        {
            // string.Concat uses each argument's ToString and treats null as empty, so (12, "x")
            // gives "12x" and (null, null) gives an empty string.
            return string.Concat(first, second);
        }

        /// <summary>
        /// Called by the constructor before instance setup.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void InitializeRuntime()
        {
            // Runs each time InitializeRuntime is called, so every ArgumentGuard construction
            // invokes it again.
            Bootstrap.Initializer.Initialize();
        }
    }
}
