// The project hides its own strings behind this table. The hidden text is not decoded here:
// every call answers with a marker built from the id, and the guards answer true.
namespace AppResources
{
    public static class StringTable
    {
        public static string GetString(int id) { return "#" + id; }

        public static string Get(int id) { return GetString(id); }

        public static string OGo3BI1tc(int id) { return GetString(id); }

        public static bool hCPoKFKsC(int id) { return true; }
    }
}
