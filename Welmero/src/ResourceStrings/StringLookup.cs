// The project hides its own strings behind this lookup. The hidden text is not decoded here:
// every call answers with a marker built from the id. The guards are the obfuscator's checks that
// never stop a run: none is looked up, each answers so its caller goes on (read off the caller's
// own branch: the ids below guard with "if (check) return", the others with "if (!check) return").
namespace ResourceStrings
{
    public static class StringLookup
    {
        public static string GetString(int id) { return "#" + id; }

        public static string p18xvyBBA(int id) { return GetString(id); }

        private static readonly int[] StopGuards = { 1968, 1980, 2140, 2144, 2152, 4280, 4284, 4292, 4300, 4304, 4316 };

        public static bool dnh(int id) { return System.Array.IndexOf(StopGuards, id) < 0; }

        public static class Strings
        {
            public static string Get(int id) { return GetString(id); }
        }
    }
}
