using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;

namespace Welmero.CoreFoundation
{
    /// <summary>A JSON object: its members by name (null members hold null).</summary>
    public class JsonObject : Dictionary<string, object>
    {
        public JsonObject() : base(StringComparer.Ordinal)
        {
        }
    }

    /// <summary>A JSON array.</summary>
    public class JsonArray : List<object>
    {
    }

    public class JsonString
    {
        public JsonString(string value)
        {
            Value = value;
        }

        public string Value { get; private set; }

        public override string ToString()
        {
            return Value;
        }
    }

    public class JsonNumber
    {
        public JsonNumber(double value)
        {
            Value = value;
        }

        public double Value { get; private set; }

        public override string ToString()
        {
            return Value.ToString(CultureInfo.InvariantCulture);
        }
    }

    public class JsonBoolean
    {
        public JsonBoolean(bool value)
        {
            Value = value;
        }

        public bool Value { get; private set; }

        public override string ToString()
        {
            return Value.ToString();
        }
    }

    /// <summary>
    /// Reads JSON text into <see cref="JsonObject"/>, <see cref="JsonArray"/>, <see cref="JsonString"/>,
    /// <see cref="JsonNumber"/>, <see cref="JsonBoolean"/> and null.
    /// </summary>
    public static class JsonParser
    {
        /// <summary>The value of the text (null for text that is not JSON).</summary>
        public static object Parse(string text)
        {
            if (string.IsNullOrEmpty(text))
                return null;
            try
            {
                int pos = 0;
                object value = ReadValue(text, ref pos);
                SkipSpace(text, ref pos);
                return pos == text.Length ? value : null;
            }
            catch (FormatException ex)
            {
                Common.Log("JsonParser: " + ex.Message);
                return null;
            }
        }

        /// <summary>The object of the text (null when the text is no JSON object).</summary>
        public static JsonObject ParseString(string text)
        {
            return Parse(text) as JsonObject;
        }

        private static void SkipSpace(string s, ref int pos)
        {
            while (pos < s.Length && char.IsWhiteSpace(s[pos]))
                pos++;
        }

        private static object ReadValue(string s, ref int pos)
        {
            SkipSpace(s, ref pos);
            if (pos >= s.Length)
                throw new FormatException("unexpected end");
            char c = s[pos];
            switch (c)
            {
                case '{':
                    return ReadObject(s, ref pos);
                case '[':
                    return ReadArray(s, ref pos);
                case '"':
                    return new JsonString(ReadString(s, ref pos));
                case 't':
                    Expect(s, ref pos, "true");
                    return new JsonBoolean(true);
                case 'f':
                    Expect(s, ref pos, "false");
                    return new JsonBoolean(false);
                case 'n':
                    Expect(s, ref pos, "null");
                    return null;
                default:
                    return ReadNumber(s, ref pos);
            }
        }

        private static void Expect(string s, ref int pos, string word)
        {
            if (string.CompareOrdinal(s, pos, word, 0, word.Length) != 0)
                throw new FormatException("unexpected text at " + pos);
            pos += word.Length;
        }

        private static JsonObject ReadObject(string s, ref int pos)
        {
            JsonObject obj = new JsonObject();
            pos++;
            SkipSpace(s, ref pos);
            if (pos < s.Length && s[pos] == '}')
            {
                pos++;
                return obj;
            }
            while (true)
            {
                SkipSpace(s, ref pos);
                if (pos >= s.Length || s[pos] != '"')
                    throw new FormatException("name expected at " + pos);
                string name = ReadString(s, ref pos);
                SkipSpace(s, ref pos);
                if (pos >= s.Length || s[pos] != ':')
                    throw new FormatException("':' expected at " + pos);
                pos++;
                obj[name] = ReadValue(s, ref pos);
                SkipSpace(s, ref pos);
                if (pos < s.Length && s[pos] == ',')
                {
                    pos++;
                    continue;
                }
                if (pos < s.Length && s[pos] == '}')
                {
                    pos++;
                    return obj;
                }
                throw new FormatException("',' or '}' expected at " + pos);
            }
        }

        private static JsonArray ReadArray(string s, ref int pos)
        {
            JsonArray arr = new JsonArray();
            pos++;
            SkipSpace(s, ref pos);
            if (pos < s.Length && s[pos] == ']')
            {
                pos++;
                return arr;
            }
            while (true)
            {
                arr.Add(ReadValue(s, ref pos));
                SkipSpace(s, ref pos);
                if (pos < s.Length && s[pos] == ',')
                {
                    pos++;
                    continue;
                }
                if (pos < s.Length && s[pos] == ']')
                {
                    pos++;
                    return arr;
                }
                throw new FormatException("',' or ']' expected at " + pos);
            }
        }

        private static string ReadString(string s, ref int pos)
        {
            StringBuilder sb = new StringBuilder();
            pos++;
            while (pos < s.Length)
            {
                char c = s[pos++];
                if (c == '"')
                    return sb.ToString();
                if (c != '\\')
                {
                    sb.Append(c);
                    continue;
                }
                if (pos >= s.Length)
                    break;
                char e = s[pos++];
                switch (e)
                {
                    case 'b': sb.Append('\b'); break;
                    case 'f': sb.Append('\f'); break;
                    case 'n': sb.Append('\n'); break;
                    case 'r': sb.Append('\r'); break;
                    case 't': sb.Append('\t'); break;
                    case 'u':
                        if (pos + 4 > s.Length)
                            throw new FormatException("bad escape at " + pos);
                        sb.Append((char)int.Parse(s.Substring(pos, 4), NumberStyles.HexNumber, CultureInfo.InvariantCulture));
                        pos += 4;
                        break;
                    default: sb.Append(e); break;
                }
            }
            throw new FormatException("unterminated string");
        }

        private static JsonNumber ReadNumber(string s, ref int pos)
        {
            int start = pos;
            while (pos < s.Length && "+-0123456789.eE".IndexOf(s[pos]) >= 0)
                pos++;
            double value;
            if (pos == start || !double.TryParse(s.Substring(start, pos - start), NumberStyles.Float, CultureInfo.InvariantCulture, out value))
                throw new FormatException("number expected at " + start);
            return new JsonNumber(value);
        }
    }

    /// <summary>Another name of <see cref="JsonParser.Parse"/>.</summary>
    public static class Json
    {
        public static object ParseJson(string text)
        {
            return JsonParser.Parse(text);
        }
    }
}
