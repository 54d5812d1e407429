using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// Reads and writes .ini files ([Section] lines and Key=Value lines). Section and key names
    /// match without regard to case; a missing file, section or key reads as an empty string.
    /// Writing creates the file, the section and the key as needed and keeps every other line.
    /// </summary>
    public static class IniClass
    {
        private static readonly object SyncRoot = new object();

        private static List<string> ReadLines(string iniFile)
        {
            if (string.IsNullOrEmpty(iniFile) || !File.Exists(iniFile))
                return new List<string>();
            return new List<string>(File.ReadAllLines(iniFile, Encoding.UTF8));
        }

        private static void WriteLines(string iniFile, List<string> lines)
        {
            string dir = Path.GetDirectoryName(Path.GetFullPath(iniFile));
            if (!string.IsNullOrEmpty(dir) && !Directory.Exists(dir))
                Directory.CreateDirectory(dir);
            File.WriteAllLines(iniFile, lines.ToArray(), new UTF8Encoding(false));
        }

        private static bool IsSection(string line, out string name)
        {
            string t = line.Trim();
            if (t.StartsWith("[") && t.EndsWith("]"))
            {
                name = t.Substring(1, t.Length - 2).Trim();
                return true;
            }
            name = null;
            return false;
        }

        private static bool IsKey(string line, out string key, out string value)
        {
            key = null;
            value = null;
            string t = line.TrimStart();
            if (t.Length == 0 || t[0] == ';' || t[0] == '#')
                return false;
            int eq = t.IndexOf('=');
            if (eq <= 0)
                return false;
            key = t.Substring(0, eq).Trim();
            value = t.Substring(eq + 1).Trim();
            if (value.Length >= 2 && value[0] == '"' && value[value.Length - 1] == '"')
                value = value.Substring(1, value.Length - 2);
            return true;
        }

        /// <summary>Finds the section: index of its header line and the index after its last line.</summary>
        private static bool FindSection(List<string> lines, string section, out int start, out int end)
        {
            start = -1;
            end = lines.Count;
            for (int i = 0; i < lines.Count; i++)
            {
                string name;
                if (!IsSection(lines[i], out name))
                    continue;
                if (start >= 0)
                {
                    end = i;
                    return true;
                }
                if (string.Equals(name, section, StringComparison.OrdinalIgnoreCase))
                    start = i;
            }
            return start >= 0;
        }

        public static string GetIniSectionKey(string section, string key, string iniFile)
        {
            lock (SyncRoot)
            {
                try
                {
                    List<string> lines = ReadLines(iniFile);
                    int start, end;
                    if (!FindSection(lines, section, out start, out end))
                        return string.Empty;
                    for (int i = start + 1; i < end; i++)
                    {
                        string k, v;
                        if (IsKey(lines[i], out k, out v) && string.Equals(k, key, StringComparison.OrdinalIgnoreCase))
                            return v;
                    }
                }
                catch (Exception ex)
                {
                    Common.LogException(ex.ToString());
                }
                return string.Empty;
            }
        }

        public static bool SetIniSectionKey(string section, string key, string value, string iniFile)
        {
            lock (SyncRoot)
            {
                try
                {
                    List<string> lines = ReadLines(iniFile);
                    string line = key + "=" + (value ?? string.Empty);
                    int start, end;
                    if (!FindSection(lines, section, out start, out end))
                    {
                        if (lines.Count > 0 && lines[lines.Count - 1].Trim().Length > 0)
                            lines.Add(string.Empty);
                        lines.Add("[" + section + "]");
                        lines.Add(line);
                    }
                    else
                    {
                        int found = -1;
                        int lastKey = start;
                        for (int i = start + 1; i < end; i++)
                        {
                            string k, v;
                            if (!IsKey(lines[i], out k, out v))
                                continue;
                            lastKey = i;
                            if (string.Equals(k, key, StringComparison.OrdinalIgnoreCase))
                            {
                                found = i;
                                break;
                            }
                        }
                        if (found >= 0)
                            lines[found] = line;
                        else
                            lines.Insert(lastKey + 1, line);
                    }
                    WriteLines(iniFile, lines);
                    return true;
                }
                catch (Exception ex)
                {
                    Common.LogException(ex.ToString());
                    return false;
                }
            }
        }

        /// <summary>The names of all keys of the section, in file order (empty when there is none).</summary>
        public static string[] GetIniSectionAllKey(string section, string iniFile)
        {
            lock (SyncRoot)
            {
                List<string> keys = new List<string>();
                try
                {
                    List<string> lines = ReadLines(iniFile);
                    int start, end;
                    if (FindSection(lines, section, out start, out end))
                    {
                        for (int i = start + 1; i < end; i++)
                        {
                            string k, v;
                            if (IsKey(lines[i], out k, out v))
                                keys.Add(k);
                        }
                    }
                }
                catch (Exception ex)
                {
                    Common.LogException(ex.ToString());
                }
                return keys.ToArray();
            }
        }

        public static bool DeleteSectionKey(string section, string key, string iniFile)
        {
            lock (SyncRoot)
            {
                try
                {
                    List<string> lines = ReadLines(iniFile);
                    int start, end;
                    if (!FindSection(lines, section, out start, out end))
                        return true;
                    for (int i = end - 1; i > start; i--)
                    {
                        string k, v;
                        if (IsKey(lines[i], out k, out v) && string.Equals(k, key, StringComparison.OrdinalIgnoreCase))
                            lines.RemoveAt(i);
                    }
                    WriteLines(iniFile, lines);
                    return true;
                }
                catch (Exception ex)
                {
                    Common.LogException(ex.ToString());
                    return false;
                }
            }
        }

        public static bool DeleteSection(string section, string iniFile)
        {
            lock (SyncRoot)
            {
                try
                {
                    List<string> lines = ReadLines(iniFile);
                    int start, end;
                    if (!FindSection(lines, section, out start, out end))
                        return true;
                    lines.RemoveRange(start, end - start);
                    WriteLines(iniFile, lines);
                    return true;
                }
                catch (Exception ex)
                {
                    Common.LogException(ex.ToString());
                    return false;
                }
            }
        }
    }
}
