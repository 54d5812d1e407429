// The project hides its own strings behind this table. The hidden text is not decoded here:
// every call answers with a marker built from the id. The guards never stop a run: each answers
// so its caller goes on (the ids below guard with "if (check) return", the others with "if (!check)").
namespace AppResources
{
    public static class StringTable
    {
        public static string GetString(int id) { return "#" + id; }

        public static string Get(int id) { return GetString(id); }

        public static string OGo3BI1tc(int id) { return GetString(id); }

        private static readonly int[] StopGuards = { 604, 1740, 1828 };

        public static bool hCPoKFKsC(int id) { return System.Array.IndexOf(StopGuards, id) < 0; }
    }
}
