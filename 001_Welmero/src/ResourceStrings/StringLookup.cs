// The project hides its own strings behind this lookup. The hidden text is not decoded here:
// every call answers with a marker built from the id, and the guards answer true.
namespace ResourceStrings
{
    public static class StringLookup
    {
        public static string GetString(int id) { return "#" + id; }

        public static string p18xvyBBA(int id) { return GetString(id); }

        public static bool dnh(int id) { return true; }

        public static class Strings
        {
            public static string Get(int id) { return GetString(id); }
        }
    }
}
