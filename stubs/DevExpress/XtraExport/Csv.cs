using System.Collections.Generic;
using System.Text;

namespace DevExpress.XtraExport
{
    // Splits and quotes the fields of one line of delimited text.
    public static class Csv
    {
        public static List<string> Split(string line, char separator)
        {
            var result = new List<string>(); var sb = new StringBuilder(); bool quoted = false;
            for (int i = 0; i < line.Length; i++)
            {
                char c = line[i];
                if (quoted) { if (c == '"') { if (i + 1 < line.Length && line[i + 1] == '"') { sb.Append('"'); i++; } else quoted = false; } else sb.Append(c); }
                else if (c == '"') quoted = true;
                else if (c == separator) { result.Add(sb.ToString()); sb.Clear(); }
                else sb.Append(c);
            }
            result.Add(sb.ToString());
            return result;
        }

        public static string Quote(string value, string separator) =>
            value != null && (value.Contains(separator) || value.Contains("\"") || value.Contains("\n")) ? "\"" + value.Replace("\"", "\"\"") + "\"" : value;
    }
}
