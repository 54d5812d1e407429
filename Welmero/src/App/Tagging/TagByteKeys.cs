/*
 * Fills 43 read-only TagLib byte vectors once, when the class is first touched, and shares them
 * with the rest of the program as static fields. The static constructor first checks a guard. If
 * the guard passes, it calls the bootstrap initializer and then fills each field from a numbered
 * lookup in a shared string table, in field order. Some lookups are cast straight to a byte
 * vector. Others are first treated as text and turned into bytes through the helper at the end of
 * the class.
 */
using System.Runtime.CompilerServices;
using TagLib;

namespace App.Tagging
{
    /// <summary>
    /// The runtime runs the static constructor at most once per application domain, before the
    /// first use of any member. All fields here are therefore set, or left unset, together.
    /// </summary>
    internal static class TagByteKeys
    {
        /// <summary>
        /// Each field is assigned only in the static constructor. If the guard there fails, every
        /// field keeps its default of null, so readers must not assume a value is present.
        /// </summary>
        public static readonly ReadOnlyByteVector Marker01;
        public static readonly ReadOnlyByteVector Marker02;
        public static readonly ReadOnlyByteVector Marker03;
        public static readonly ReadOnlyByteVector Marker04;
        public static readonly ReadOnlyByteVector Marker05;
        public static readonly ReadOnlyByteVector Marker06;
        public static readonly ReadOnlyByteVector Marker07;
        public static readonly ReadOnlyByteVector Marker08;
        public static readonly ReadOnlyByteVector Marker09;
        public static readonly ReadOnlyByteVector Marker10;
        public static readonly ReadOnlyByteVector Marker11;
        public static readonly ReadOnlyByteVector Marker12;
        public static readonly ReadOnlyByteVector Marker13;
        public static readonly ReadOnlyByteVector Marker14;
        public static readonly ReadOnlyByteVector Marker15;
        public static readonly ReadOnlyByteVector Marker16;
        public static readonly ReadOnlyByteVector Marker17;
        public static readonly ReadOnlyByteVector Marker18;
        public static readonly ReadOnlyByteVector Marker19;
        public static readonly ReadOnlyByteVector Marker20;
        public static readonly ReadOnlyByteVector Marker21;
        public static readonly ReadOnlyByteVector Marker22;
        public static readonly ReadOnlyByteVector Marker23;
        public static readonly ReadOnlyByteVector Marker24;
        public static readonly ReadOnlyByteVector Marker25;
        public static readonly ReadOnlyByteVector Marker26;
        public static readonly ReadOnlyByteVector Marker27;
        public static readonly ReadOnlyByteVector Marker28;
        public static readonly ReadOnlyByteVector Marker29;
        public static readonly ReadOnlyByteVector Marker30;
        public static readonly ReadOnlyByteVector Marker31;
        public static readonly ReadOnlyByteVector Marker32;
        public static readonly ReadOnlyByteVector Marker33;
        public static readonly ReadOnlyByteVector Marker34;
        public static readonly ReadOnlyByteVector Marker35;
        public static readonly ReadOnlyByteVector Marker36;
        public static readonly ReadOnlyByteVector Marker37;
        public static readonly ReadOnlyByteVector Marker38;
        public static readonly ReadOnlyByteVector Marker39;
        public static readonly ReadOnlyByteVector Marker40;
        public static readonly ReadOnlyByteVector Marker41;
        public static readonly ReadOnlyByteVector Marker42;
        public static readonly ReadOnlyByteVector Marker43;

        /// <summary>
        /// NoInlining stops the JIT from folding this constructor into its callers, so it always
        /// runs as its own frame.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static TagByteKeys()
        {
            // When the guard returns false, the constructor exits before the setup call and before
            // any assignment. The type still counts as initialized, and the constructor does not
            // run again.
            if (!AppResources.StringTable.hCPoKFKsC(3276))
            {
                return;
            }

            // The setup call runs ahead of every table lookup, and only when the guard passed.
            RunSetup();
            // A direct cast from object is a plain reference cast. The lookup must already return
            // a ReadOnlyByteVector or null; anything else throws InvalidCastException, which the
            // runtime wraps in TypeInitializationException and rethrows on every later access to
            // the type.
            Marker01 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(291920);
            // This entry goes through the text path instead, so its lookup must return a string.
            Marker02 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(291932));
            // Keys rise by 12 per field in declaration order: for Marker03 the key is 291920 + 2 ×
            // 12 = 291944.
            Marker03 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(291944));
            Marker04 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(291956);
            Marker05 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(291968));
            Marker06 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(291980));
            Marker07 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(291992));
            Marker08 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292004));
            Marker09 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292016));
            Marker10 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292028));
            Marker11 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292040));
            Marker12 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292052));
            // Same rule here: for Marker13 the key is 291920 + 12 × 12 = 292064, so a new field
            // keeps the pattern only if it is inserted at the matching position.
            Marker13 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292064);
            Marker14 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292076));
            Marker15 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292088);
            Marker16 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292100));
            Marker17 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292112));
            Marker18 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292124);
            Marker19 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292136);
            Marker20 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292148));
            Marker21 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292160));
            Marker22 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292172);
            Marker23 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292184));
            Marker24 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292196));
            Marker25 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292208);
            Marker26 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292220));
            Marker27 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292232));
            Marker28 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292244));
            Marker29 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292256);
            Marker30 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292268));
            Marker31 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292280);
            Marker32 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292292));
            Marker33 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292304));
            Marker34 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292316));
            Marker35 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292328));
            Marker36 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292340));
            Marker37 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292352);
            Marker38 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292364);
            Marker39 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292376));
            Marker40 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292388);
            Marker41 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292400));
            Marker42 = (ReadOnlyByteVector) AppResources.StringTable.OGo3BI1tc(292412);
            // This is the last key, 291920 + 42 × 12 = 292424. A throw on this or any earlier line
            // leaves the whole type unusable, not just one field.
            Marker43 = (ReadOnlyByteVector) ToByteVector(AppResources.StringTable.OGo3BI1tc(292424));
        }

        /// <summary>
        /// NoInlining keeps this wrapper as a separate call, so the initializer always runs through
        /// this method frame.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void RunSetup()
        {
            // This is reached only from the static constructor shown here, and only after the
            // guard passes.
            Bootstrap.Initializer.Run();
        }

        /// <summary>
        /// The helper takes and returns object so it fits the same cast pattern at each call site.
        /// The string cast throws InvalidCastException for a non-string value. The second cast uses
        /// TagLib's conversion from string to ReadOnlyByteVector.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ToByteVector(object value)
        {
            return (ReadOnlyByteVector) ((string) value);
        }
    }
}
