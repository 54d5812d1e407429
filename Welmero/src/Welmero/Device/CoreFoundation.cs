using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Xml;

namespace Welmero.Device
{
    /// <summary>
    /// CoreFoundation objects (CFString, CFNumber, CFBoolean, CFData, CFDate, CFArray,
    /// CFDictionary) to and from managed values, and property list files.
    /// Strings become string, integers int (long when they do not fit), reals double, data
    /// byte[], dates DateTime, dictionaries Dictionary(Of Object, Object) and arrays object[]
    /// (string[] when every element is a string).
    /// </summary>
    public class CoreFoundation
    {
        private const string CF = "CoreFoundation.dll";

        [StructLayout(LayoutKind.Sequential)]
        private struct CFRange
        {
            public nint Location;
            public nint Length;
        }

        [DllImport(CF, EntryPoint = "CFRelease", CallingConvention = CallingConvention.Cdecl)]
        private static extern void CFReleaseNative(IntPtr o);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nuint CFGetTypeID(IntPtr o);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nuint CFStringGetTypeID();
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nuint CFNumberGetTypeID();
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nuint CFBooleanGetTypeID();
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nuint CFDataGetTypeID();
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nuint CFDateGetTypeID();
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nuint CFArrayGetTypeID();
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nuint CFDictionaryGetTypeID();
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl, CharSet = CharSet.Unicode)]
        private static extern IntPtr CFStringCreateWithCharacters(IntPtr alloc, string chars, nint length);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr __CFStringMakeConstantString(byte[] cString);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nint CFStringGetLength(IntPtr s);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl, CharSet = CharSet.Unicode)]
        private static extern void CFStringGetCharacters(IntPtr s, CFRange range, [Out] char[] buffer);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFNumberCreate(IntPtr alloc, int type, ref long value);
        [DllImport(CF, EntryPoint = "CFNumberCreate", CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFNumberCreateDouble(IntPtr alloc, int type, ref double value);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern bool CFNumberIsFloatType(IntPtr n);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern bool CFNumberGetValue(IntPtr n, int type, out long value);
        [DllImport(CF, EntryPoint = "CFNumberGetValue", CallingConvention = CallingConvention.Cdecl)]
        private static extern bool CFNumberGetDouble(IntPtr n, int type, out double value);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern bool CFBooleanGetValue(IntPtr b);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFDataCreate(IntPtr alloc, byte[] bytes, nint length);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nint CFDataGetLength(IntPtr d);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFDataGetBytePtr(IntPtr d);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFDateCreate(IntPtr alloc, double absoluteTime);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern double CFDateGetAbsoluteTime(IntPtr d);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFArrayCreateMutable(IntPtr alloc, nint capacity, IntPtr callbacks);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern void CFArrayAppendValue(IntPtr a, IntPtr value);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nint CFArrayGetCount(IntPtr a);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFArrayGetValueAtIndex(IntPtr a, nint index);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFDictionaryCreateMutable(IntPtr alloc, nint capacity, IntPtr keyCallbacks, IntPtr valueCallbacks);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern void CFDictionarySetValue(IntPtr d, IntPtr key, IntPtr value);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern nint CFDictionaryGetCount(IntPtr d);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern void CFDictionaryGetKeysAndValues(IntPtr d, IntPtr[] keys, IntPtr[] values);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFPropertyListCreateFromXMLData(IntPtr alloc, IntPtr data, int options, ref IntPtr errorString);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFPropertyListCreateXMLData(IntPtr alloc, IntPtr plist);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFPropertyListCreateData(IntPtr alloc, IntPtr plist, int format, int options, ref IntPtr error);
        [DllImport(CF, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr CFRunLoopGetMain();

        private static readonly DateTime ReferenceDate = new DateTime(2001, 1, 1, 0, 0, 0, DateTimeKind.Utc);

        public static void CFRelease(IntPtr o)
        {
            if (o != IntPtr.Zero)
            {
                CFReleaseNative(o);
            }
        }

        public static IntPtr StringToCFString(string value)
        {
            if (value == null)
            {
                return IntPtr.Zero;
            }
            return CFStringCreateWithCharacters(IntPtr.Zero, value, value.Length);
        }

        /// <summary>
        /// A constant string lives as long as the process and is never released.
        /// </summary>
        public static IntPtr MakeConstantCFString(string value)
        {
            return __CFStringMakeConstantString(Encoding.UTF8.GetBytes((value ?? string.Empty) + "\0"));
        }

        public static IntPtr GetMainRunLoop()
        {
            return CFRunLoopGetMain();
        }

        public static string CFStringToString(IntPtr s)
        {
            if (s == IntPtr.Zero)
            {
                return null;
            }
            int length = (int)CFStringGetLength(s);
            char[] buffer = new char[length];
            if (length > 0)
            {
                CFStringGetCharacters(s, new CFRange { Location = 0, Length = length }, buffer);
            }
            return new string(buffer);
        }

        /// <summary>
        /// Reads the CF object into a managed value; the object itself is left to the caller.
        /// </summary>
        public static object ManagedTypeFromCFType(ref IntPtr value)
        {
            if (value == IntPtr.Zero)
            {
                return null;
            }
            nuint type = CFGetTypeID(value);
            if (type == CFStringGetTypeID())
            {
                return CFStringToString(value);
            }
            if (type == CFNumberGetTypeID())
            {
                if (CFNumberIsFloatType(value))
                {
                    CFNumberGetDouble(value, 6, out double d);
                    return d;
                }
                CFNumberGetValue(value, 4, out long l);
                if (l >= int.MinValue && l <= int.MaxValue)
                {
                    return (int)l;
                }
                return l;
            }
            if (type == CFBooleanGetTypeID())
            {
                return CFBooleanGetValue(value);
            }
            if (type == CFDataGetTypeID())
            {
                int length = (int)CFDataGetLength(value);
                byte[] bytes = new byte[length];
                if (length > 0)
                {
                    Marshal.Copy(CFDataGetBytePtr(value), bytes, 0, length);
                }
                return bytes;
            }
            if (type == CFDateGetTypeID())
            {
                return ReferenceDate.AddSeconds(CFDateGetAbsoluteTime(value)).ToLocalTime();
            }
            if (type == CFArrayGetTypeID())
            {
                int count = (int)CFArrayGetCount(value);
                object[] items = new object[count];
                bool allStrings = count > 0;
                for (int i = 0; i < count; i++)
                {
                    IntPtr item = CFArrayGetValueAtIndex(value, i);
                    items[i] = ManagedTypeFromCFType(ref item);
                    allStrings = allStrings && items[i] is string;
                }
                if (allStrings)
                {
                    return Array.ConvertAll(items, x => (string)x);
                }
                return items;
            }
            if (type == CFDictionaryGetTypeID())
            {
                int count = (int)CFDictionaryGetCount(value);
                IntPtr[] keys = new IntPtr[count];
                IntPtr[] values = new IntPtr[count];
                CFDictionaryGetKeysAndValues(value, keys, values);
                Dictionary<object, object> dict = new Dictionary<object, object>();
                for (int i = 0; i < count; i++)
                {
                    object key = ManagedTypeFromCFType(ref keys[i]);
                    if (key != null)
                    {
                        dict[key] = ManagedTypeFromCFType(ref values[i]);
                    }
                }
                return dict;
            }
            return null;
        }

        /// <summary>
        /// Makes a new CF object (released by the caller) from a managed value; IntPtr.Zero for
        /// null or a type a property list cannot hold.
        /// </summary>
        public static IntPtr CFTypeFromManagedType(object value)
        {
            switch (value)
            {
                case null:
                    return IntPtr.Zero;
                case string s:
                    return StringToCFString(s);
                case bool b:
                    return BooleanFromPlist(b);
                case byte[] bytes:
                    return CFDataCreate(IntPtr.Zero, bytes, bytes.Length);
                case DateTime date:
                    return CFDateCreate(IntPtr.Zero, (date.ToUniversalTime() - ReferenceDate).TotalSeconds);
                case float _:
                case double _:
                case decimal _:
                    double d = Convert.ToDouble(value, CultureInfo.InvariantCulture);
                    return CFNumberCreateDouble(IntPtr.Zero, 6, ref d);
                case IConvertible c when value.GetType().IsPrimitive || value is Enum:
                    long l = Convert.ToInt64(c, CultureInfo.InvariantCulture);
                    return CFNumberCreate(IntPtr.Zero, 4, ref l);
                case IDictionary dict:
                    IntPtr d2 = CFDictionaryCreateMutable(IntPtr.Zero, 0, IntPtr.Zero, IntPtr.Zero);
                    foreach (DictionaryEntry entry in dict)
                    {
                        IntPtr k = StringToCFString(Convert.ToString(entry.Key, CultureInfo.InvariantCulture));
                        IntPtr v = CFTypeFromManagedType(entry.Value);
                        if (v != IntPtr.Zero)
                        {
                            CFDictionarySetValue(d2, k, v);
                        }
                        CFRelease(k);
                        CFRelease(v);
                    }
                    return d2;
                case IEnumerable list:
                    IntPtr a = CFArrayCreateMutable(IntPtr.Zero, 0, IntPtr.Zero);
                    foreach (object item in list)
                    {
                        IntPtr v = CFTypeFromManagedType(item);
                        if (v != IntPtr.Zero)
                        {
                            CFArrayAppendValue(a, v);
                        }
                        CFRelease(v);
                    }
                    return a;
            }
            return IntPtr.Zero;
        }

        /// <summary>
        /// kCFBooleanTrue and kCFBooleanFalse are data, not calls; they are had through the
        /// property list reader, which hands out the same shared objects.
        /// </summary>
        private static IntPtr BooleanFromPlist(bool value)
        {
            return PropertyListFromBytes(Encoding.UTF8.GetBytes(value ? "<plist><true/></plist>" : "<plist><false/></plist>"));
        }

        private static IntPtr PropertyListFromBytes(byte[] bytes)
        {
            IntPtr data = CFDataCreate(IntPtr.Zero, bytes, bytes.Length);
            IntPtr error = IntPtr.Zero;
            IntPtr plist = CFPropertyListCreateFromXMLData(IntPtr.Zero, data, 0, ref error);
            CFRelease(data);
            CFRelease(error);
            return plist;
        }

        internal static IntPtr CreatePropertyListData(IntPtr allocator, IntPtr plist, CFPropertyListFormat format, ref IntPtr error)
        {
            if (format == CFPropertyListFormat.Xml || format == CFPropertyListFormat.XmlFormat_v1_0)
            {
                return CFPropertyListCreateXMLData(allocator, plist);
            }
            return CFPropertyListCreateData(allocator, plist, (int)format, 0, ref error);
        }

        /// <summary>
        /// XML text of a CF property list (used for the messages sent to device services).
        /// </summary>
        public static byte[] CFPropertyListToXml(IntPtr plist)
        {
            IntPtr data = CFPropertyListCreateXMLData(IntPtr.Zero, plist);
            if (data == IntPtr.Zero)
            {
                return null;
            }
            IntPtr copy = data;
            byte[] bytes = (byte[])ManagedTypeFromCFType(ref copy);
            CFRelease(data);
            return bytes;
        }

        /// <summary>
        /// Reads a property list in XML or binary form through CoreFoundation.
        /// </summary>
        public static object ManagedPropertyListFromBytes(byte[] bytes)
        {
            if (bytes == null || bytes.Length == 0)
            {
                return null;
            }
            IntPtr plist = PropertyListFromBytes(bytes);
            if (plist == IntPtr.Zero)
            {
                return null;
            }
            object result = ManagedTypeFromCFType(ref plist);
            CFRelease(plist);
            return result;
        }

        /// <summary>
        /// Reads a property list file (XML or binary); null when it is missing or unreadable.
        /// </summary>
        public static object ReadPlist(string path)
        {
            if (string.IsNullOrEmpty(path) || !File.Exists(path))
            {
                return null;
            }
            return ManagedPropertyListFromBytes(File.ReadAllBytes(path));
        }

        /// <summary>
        /// Reads a property list file with the managed XML reader; a binary file goes through
        /// CoreFoundation. Null when it is missing or unreadable.
        /// </summary>
        public static object ReadPlist_managed(string path)
        {
            if (string.IsNullOrEmpty(path) || !File.Exists(path))
            {
                return null;
            }
            byte[] bytes = File.ReadAllBytes(path);
            if (bytes.Length >= 8 && Encoding.ASCII.GetString(bytes, 0, 8) == "bplist00")
            {
                return ManagedPropertyListFromBytes(bytes);
            }
            try
            {
                XmlDocument doc = new XmlDocument { XmlResolver = null };
                using (XmlReader reader = XmlReader.Create(new MemoryStream(bytes), new XmlReaderSettings { DtdProcessing = DtdProcessing.Ignore, XmlResolver = null }))
                {
                    doc.Load(reader);
                }
                XmlElement root = doc.DocumentElement;
                if (root == null)
                {
                    return null;
                }
                if (root.Name == "plist")
                {
                    foreach (XmlNode child in root.ChildNodes)
                    {
                        if (child is XmlElement element)
                        {
                            return ReadXmlValue(element);
                        }
                    }
                    return null;
                }
                return ReadXmlValue(root);
            }
            catch (XmlException)
            {
                return null;
            }
        }

        /// <summary>
        /// The file at path holds property list data (XML or binary).
        /// </summary>
        public static object ManagedPropertyListFromXMLData(string path)
        {
            return ReadPlist_managed(path);
        }

        private static object ReadXmlValue(XmlElement e)
        {
            switch (e.Name)
            {
                case "string":
                    return e.InnerText;
                case "integer":
                    long l = long.Parse(e.InnerText.Trim(), CultureInfo.InvariantCulture);
                    if (l >= int.MinValue && l <= int.MaxValue)
                    {
                        return (int)l;
                    }
                    return l;
                case "real":
                    return double.Parse(e.InnerText.Trim(), CultureInfo.InvariantCulture);
                case "true":
                    return true;
                case "false":
                    return false;
                case "data":
                    return Convert.FromBase64String(e.InnerText.Trim().Replace("\n", "").Replace("\r", "").Replace("\t", "").Replace(" ", ""));
                case "date":
                    return DateTime.Parse(e.InnerText.Trim(), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal).ToLocalTime();
                case "array":
                    List<object> items = new List<object>();
                    foreach (XmlNode child in e.ChildNodes)
                    {
                        if (child is XmlElement element)
                        {
                            items.Add(ReadXmlValue(element));
                        }
                    }
                    if (items.Count > 0 && items.TrueForAll(x => x is string))
                    {
                        return items.ConvertAll(x => (string)x).ToArray();
                    }
                    return items.ToArray();
                case "dict":
                    Dictionary<object, object> dict = new Dictionary<object, object>();
                    string key = null;
                    foreach (XmlNode child in e.ChildNodes)
                    {
                        if (!(child is XmlElement element))
                        {
                            continue;
                        }
                        if (element.Name == "key")
                        {
                            key = element.InnerText;
                        }
                        else if (key != null)
                        {
                            dict[key] = ReadXmlValue(element);
                            key = null;
                        }
                    }
                    return dict;
            }
            return null;
        }

        /// <summary>
        /// Writes value as an XML property list; false when it could not be written.
        /// </summary>
        public static bool WritePlist(object value, string path)
        {
            try
            {
                File.WriteAllBytes(path, ToPlistXml(value));
                return true;
            }
            catch (IOException)
            {
                return false;
            }
            catch (UnauthorizedAccessException)
            {
                return false;
            }
        }

        public static byte[] ToPlistXml(object value)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("<?xml version=\"1.0\" encoding=\"UTF-8\"?>\n<!DOCTYPE plist PUBLIC \"-//Apple//DTD PLIST 1.0//EN\" \"http://www.apple.com/DTDs/PropertyList-1.0.dtd\">\n<plist version=\"1.0\">\n");
            WriteXmlValue(sb, value, 0);
            sb.Append("</plist>\n");
            return Encoding.UTF8.GetBytes(sb.ToString());
        }

        private static void WriteXmlValue(StringBuilder sb, object value, int depth)
        {
            sb.Append('\t', depth);
            switch (value)
            {
                case null:
                    sb.Append("<string></string>\n");
                    break;
                case string s:
                    sb.Append("<string>").Append(SecurityElementEscape(s)).Append("</string>\n");
                    break;
                case bool b:
                    sb.Append(b ? "<true/>\n" : "<false/>\n");
                    break;
                case byte[] bytes:
                    sb.Append("<data>").Append(Convert.ToBase64String(bytes)).Append("</data>\n");
                    break;
                case DateTime date:
                    sb.Append("<date>").Append(date.ToUniversalTime().ToString("yyyy-MM-dd'T'HH:mm:ss'Z'", CultureInfo.InvariantCulture)).Append("</date>\n");
                    break;
                case float _:
                case double _:
                case decimal _:
                    sb.Append("<real>").Append(Convert.ToDouble(value, CultureInfo.InvariantCulture).ToString("R", CultureInfo.InvariantCulture)).Append("</real>\n");
                    break;
                case IConvertible c when value.GetType().IsPrimitive || value is Enum:
                    sb.Append("<integer>").Append(Convert.ToInt64(c, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)).Append("</integer>\n");
                    break;
                case IDictionary dict:
                    sb.Append("<dict>\n");
                    foreach (DictionaryEntry entry in dict)
                    {
                        sb.Append('\t', depth + 1).Append("<key>").Append(SecurityElementEscape(Convert.ToString(entry.Key, CultureInfo.InvariantCulture))).Append("</key>\n");
                        WriteXmlValue(sb, entry.Value, depth + 1);
                    }
                    sb.Append('\t', depth).Append("</dict>\n");
                    break;
                case IEnumerable list:
                    sb.Append("<array>\n");
                    foreach (object item in list)
                    {
                        WriteXmlValue(sb, item, depth + 1);
                    }
                    sb.Append('\t', depth).Append("</array>\n");
                    break;
                default:
                    sb.Append("<string>").Append(SecurityElementEscape(value.ToString())).Append("</string>\n");
                    break;
            }
        }

        private static string SecurityElementEscape(string s)
        {
            return s.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;");
        }

        /// <summary>
        /// The folder Apple's support libraries keep their shared files in.
        /// </summary>
        public static string AppleApplicationSupportFolder
        {
            get
            {
                return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Apple", "Apple Application Support");
            }
        }

        /// <summary>
        /// True when the device libraries answer (they are present and load).
        /// </summary>
        public static bool CheckiTunesVersion()
        {
            try
            {
                return CFStringGetTypeID() != 0;
            }
            catch (DllNotFoundException)
            {
                return false;
            }
            catch (EntryPointNotFoundException)
            {
                return false;
            }
        }
    }
}
