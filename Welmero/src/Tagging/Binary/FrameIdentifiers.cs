/*
 * Supplies a fixed set of read-only TagLib byte vectors, each built from a string that
 * StringLookup.p18xvyBBA returns for an integer key. The type initializer fills all 43 fields in
 * declaration order, each through FromLookup, the first time the class is used. Every later read
 * gets the same shared vector without another lookup, and ReadOnlyByteVector keeps callers from
 * changing those shared bytes.
 */
using ResourceStrings;
using TagLib;

namespace Tagging.Binary
{
    /// <summary>
    /// Static and internal, so the vectors need no instance and are reachable only inside this
    /// assembly.
    /// </summary>
    internal static class FrameIdentifiers
    {
    /// <summary>
    /// Keys rise by 12 from one field to the next. FrameId01 uses 251974, FrameId02 uses 251974 +
    /// 12 = 251986, and FrameId43 uses 251974 + 42 × 12 = 252478.
    /// </summary>
    public static readonly ReadOnlyByteVector FrameId01 = FromLookup(251974);

    public static readonly ReadOnlyByteVector FrameId02 = FromLookup(251986);

    public static readonly ReadOnlyByteVector FrameId03 = FromLookup(251998);

    public static readonly ReadOnlyByteVector FrameId04 = FromLookup(252010);

    public static readonly ReadOnlyByteVector FrameId05 = FromLookup(252022);

    public static readonly ReadOnlyByteVector FrameId06 = FromLookup(252034);

    public static readonly ReadOnlyByteVector FrameId07 = FromLookup(252046);

    public static readonly ReadOnlyByteVector FrameId08 = FromLookup(252058);

    public static readonly ReadOnlyByteVector FrameId09 = FromLookup(252070);

    public static readonly ReadOnlyByteVector FrameId10 = FromLookup(252082);

    public static readonly ReadOnlyByteVector FrameId11 = FromLookup(252094);

    public static readonly ReadOnlyByteVector FrameId12 = FromLookup(252106);

    public static readonly ReadOnlyByteVector FrameId13 = FromLookup(252118);

    public static readonly ReadOnlyByteVector FrameId14 = FromLookup(252130);

    public static readonly ReadOnlyByteVector FrameId15 = FromLookup(252142);

    public static readonly ReadOnlyByteVector FrameId16 = FromLookup(252154);

    public static readonly ReadOnlyByteVector FrameId17 = FromLookup(252166);

    public static readonly ReadOnlyByteVector FrameId18 = FromLookup(252178);

    public static readonly ReadOnlyByteVector FrameId19 = FromLookup(252190);

    public static readonly ReadOnlyByteVector FrameId20 = FromLookup(252202);

    public static readonly ReadOnlyByteVector FrameId21 = FromLookup(252214);

    public static readonly ReadOnlyByteVector FrameId22 = FromLookup(252226);

    public static readonly ReadOnlyByteVector FrameId23 = FromLookup(252238);

    public static readonly ReadOnlyByteVector FrameId24 = FromLookup(252250);

    public static readonly ReadOnlyByteVector FrameId25 = FromLookup(252262);

    public static readonly ReadOnlyByteVector FrameId26 = FromLookup(252274);

    public static readonly ReadOnlyByteVector FrameId27 = FromLookup(252286);

    public static readonly ReadOnlyByteVector FrameId28 = FromLookup(252298);

    public static readonly ReadOnlyByteVector FrameId29 = FromLookup(252310);

    public static readonly ReadOnlyByteVector FrameId30 = FromLookup(252322);

    public static readonly ReadOnlyByteVector FrameId31 = FromLookup(252334);

    public static readonly ReadOnlyByteVector FrameId32 = FromLookup(252346);

    public static readonly ReadOnlyByteVector FrameId33 = FromLookup(252358);

    public static readonly ReadOnlyByteVector FrameId34 = FromLookup(252370);

    public static readonly ReadOnlyByteVector FrameId35 = FromLookup(252382);

    public static readonly ReadOnlyByteVector FrameId36 = FromLookup(252394);

    public static readonly ReadOnlyByteVector FrameId37 = FromLookup(252406);

    public static readonly ReadOnlyByteVector FrameId38 = FromLookup(252418);

    public static readonly ReadOnlyByteVector FrameId39 = FromLookup(252430);

    public static readonly ReadOnlyByteVector FrameId40 = FromLookup(252442);

    public static readonly ReadOnlyByteVector FrameId41 = FromLookup(252454);

    public static readonly ReadOnlyByteVector FrameId42 = FromLookup(252466);

    public static readonly ReadOnlyByteVector FrameId43 = FromLookup(252478);

    /// <summary>
    /// Turns one looked-up string into a ReadOnlyByteVector through TagLib's implicit conversion
    /// from string, so no encoding step is written here.
    /// </summary>
    private static ReadOnlyByteVector FromLookup(int id)
    {
        // The cast makes the lookup result a string before that conversion. If the result is
        // another type the cast throws, and because this runs inside the static initializer, the
        // first use of the class fails with a TypeInitializationException.
        return (string)StringLookup.p18xvyBBA(id);
    }

        }
}
