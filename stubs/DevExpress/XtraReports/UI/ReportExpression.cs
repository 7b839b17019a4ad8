using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace DevExpress.XtraReports.UI
{
    // Evaluates report expressions: [Field.Path], [A].[B], ?param, [Parameters.X], literals ('text', 1.5, #date#,
    // True/False/Null), ?, arithmetic, comparison, Is [Not] Null, And/Or/Not, and the functions the layouts use (Iif, IsNullOrEmpty,
    // sumSum/sumCount/..., FormatString, Concat, Round...). Names are resolved by the caller.
    public class ReportExpression
    {
        readonly string s; int p;
        readonly Func<string, object> resolve;
        readonly Func<string, string, object> aggregate;
        readonly object current;

        ReportExpression(string text, Func<string, object> resolve, Func<string, string, object> aggregate, object current)
        { s = text ?? ""; this.resolve = resolve; this.aggregate = aggregate; this.current = current; }

        // resolve: value of a field path; aggregate(function, argument expression): summary over the scope rows.
        public static object Evaluate(string expression, Func<string, object> resolve, Func<string, string, object> aggregate, object current)
        {
            if (string.IsNullOrWhiteSpace(expression)) return null;
            var e = new ReportExpression(expression, resolve, aggregate, current);
            var v = e.Or();
            e.Ws();
            if (e.p < e.s.Length) throw new FormatException("Unexpected '" + e.s.Substring(e.p) + "' in expression " + expression);
            return v;
        }

        void Ws() { while (p < s.Length && char.IsWhiteSpace(s[p])) p++; }
        bool Eat(string tok)
        {
            Ws();
            if (string.Compare(s, p, tok, 0, tok.Length, StringComparison.OrdinalIgnoreCase) != 0) return false;
            if (char.IsLetter(tok[0]) && p + tok.Length < s.Length && (char.IsLetterOrDigit(s[p + tok.Length]) || s[p + tok.Length] == '_')) return false;
            p += tok.Length; return true;
        }

        object Or() { var a = And(); while (Eat("||") || Eat("Or")) { var b = And(); a = Bool(a) || Bool(b); } return a; }
        object And() { var a = Not(); while (Eat("&&") || Eat("And")) { var b = Not(); a = Bool(a) && Bool(b); } return a; }
        object Not() { if (Eat("!")) return !Bool(Not()); if (Eat("Not")) return !Bool(Not()); return Cmp(); }
        object Cmp()
        {
            var a = Add();
            if (Eat("Is"))
            {
                bool not = Eat("Not");
                if (!Eat("Null")) throw new FormatException("Expected Null after Is in " + s);
                return (a == null || a is DBNull) != not;
            }
            foreach (var op in new[] { "==", "<>", "!=", "<=", ">=", "=", "<", ">" })
                if (Eat(op))
                {
                    var b = Add(); int c = Compare(a, b);
                    switch (op) { case "==": case "=": return c == 0; case "<>": case "!=": return c != 0; case "<=": return c <= 0; case ">=": return c >= 0; case "<": return c < 0; default: return c > 0; }
                }
            return a;
        }
        object Add()
        {
            var a = Mul();
            while (true)
            {
                if (Eat("+")) { var b = Mul(); a = a is string || b is string ? (object)(Str(a) + Str(b)) : a is DateTime d && b is TimeSpan t ? (object)(d + t) : Num(a, b, (x, y) => x + y); }
                else if (Eat("-")) { var b = Mul(); a = a is DateTime d1 && b is DateTime d2 ? (object)(d1 - d2) : Num(a, b, (x, y) => x - y); }
                else return a;
            }
        }
        object Mul()
        {
            var a = Unary();
            while (true)
            {
                if (Eat("*")) { var b = Unary(); a = Num(a, b, (x, y) => x * y); }
                else if (Eat("/")) { var b = Unary(); a = Num(a, b, (x, y) => y == 0 ? 0 : x / y); }
                else if (Eat("%")) { var b = Unary(); a = Num(a, b, (x, y) => y == 0 ? 0 : x % y); }
                else return a;
            }
        }
        object Unary() { if (Eat("-")) { var v = Unary(); return v == null ? null : (object)(-Dec(v)); } return Primary(); }

        object Primary()
        {
            Ws();
            if (p >= s.Length) throw new FormatException("Unexpected end of expression " + s);
            char c = s[p];
            if (c == '(') { p++; var v = Or(); if (!Eat(")")) throw new FormatException("Missing ) in " + s); return v; }
            if (c == '\'')
            {
                var sb = new StringBuilder(); p++;
                while (p < s.Length) { if (s[p] == '\'') { if (p + 1 < s.Length && s[p + 1] == '\'') { sb.Append('\''); p += 2; continue; } break; } sb.Append(s[p++]); }
                p++; return sb.ToString();
            }
            if (c == '#') { int e = s.IndexOf('#', p + 1); var d = DateTime.Parse(s.Substring(p + 1, e - p - 1), CultureInfo.InvariantCulture); p = e + 1; return d; }
            if (char.IsDigit(c) || c == '.')
            {
                int st = p; while (p < s.Length && (char.IsDigit(s[p]) || s[p] == '.')) p++;
                var num = decimal.Parse(s.Substring(st, p - st), CultureInfo.InvariantCulture);
                while (p < s.Length && "mMfFdDlL".IndexOf(s[p]) >= 0) p++;
                return num;
            }
            if (c == '[' ) return resolve(Path());
            if (c == '?')
            {
                p++; int st = p; while (p < s.Length && (char.IsLetterOrDigit(s[p]) || s[p] == '_')) p++;
                return st == p ? current : resolve("Parameters." + s.Substring(st, p - st));
            }
            if (char.IsLetter(c) || c == '_')
            {
                int st = p; while (p < s.Length && (char.IsLetterOrDigit(s[p]) || s[p] == '_')) p++;
                var name = s.Substring(st, p - st);
                if (Eat("(")) return Call(name, st);
                switch (name.ToLowerInvariant()) { case "true": return true; case "false": return false; case "null": case "nothing": return null; }
                return resolve(name);
            }
            throw new FormatException("Unexpected '" + c + "' in expression " + s);
        }

        // [A.B] or [A].[B] or [A][B] as one dotted path.
        string Path()
        {
            var parts = new List<string>();
            do
            {
                int e = s.IndexOf(']', p);
                parts.Add(s.Substring(p + 1, e - p - 1)); p = e + 1;
                if (p < s.Length - 1 && s[p] == '.' && s[p + 1] == '[') p++;
            } while (p < s.Length && s[p] == '[');
            return string.Join(".", parts);
        }

        List<object> Args(out List<int> starts)
        {
            var list = new List<object>(); starts = new List<int>();
            Ws();
            if (Eat(")")) return list;
            do { Ws(); starts.Add(p); list.Add(Or()); } while (Eat(","));
            if (!Eat(")")) throw new FormatException("Missing ) in " + s);
            return list;
        }

        object Call(string name, int start)
        {
            var fn = name.ToLowerInvariant();
            if (fn.StartsWith("sum") && fn.Length > 3 && aggregate != null)
            {
                // summary: take the argument text and let the caller aggregate it over its rows
                int st = p, depth = 1;
                while (p < s.Length && depth > 0) { if (s[p] == '(') depth++; else if (s[p] == ')') depth--; if (s[p] == '\'') p = s.IndexOf('\'', p + 1); p++; }
                return aggregate(fn.Substring(3), s.Substring(st, p - st - 1));
            }
            if (fn == "iif")
            {
                // Iif(c1, v1, c2, v2, ..., else)
                var a = Args(out _);
                for (int i = 0; i + 1 < a.Count; i += 2) if (Bool(a[i])) return a[i + 1];
                return a.Count % 2 == 1 ? a[a.Count - 1] : null;
            }
            var args = Args(out _);
            object A(int i) => i < args.Count ? args[i] : null;
            switch (fn)
            {
                case "isnullorempty": return A(0) == null || A(0) is DBNull || Str(A(0)) == "";
                case "isnull": return args.Count > 1 ? (A(0) == null || A(0) is DBNull ? A(1) : A(0)) : (object)(A(0) == null || A(0) is DBNull);
                case "tostr": return Str(A(0));
                case "concat": return string.Concat(args.Select(Str));
                case "formatstring": return string.Format(CultureInfo.CurrentCulture, Str(A(0)), args.Skip(1).ToArray());
                case "upper": return Str(A(0)).ToUpper();
                case "lower": return Str(A(0)).ToLower();
                case "trim": return Str(A(0)).Trim();
                case "len": return Str(A(0)).Length;
                case "substring": { var t = Str(A(0)); int st = (int)Dec(A(1)); st = Math.Min(st, t.Length); return args.Count > 2 ? t.Substring(st, Math.Min((int)Dec(A(2)), t.Length - st)) : t.Substring(st); }
                case "replace": return Str(A(0)).Replace(Str(A(1)), Str(A(2)));
                case "contains": return Str(A(0)).Contains(Str(A(1)));
                case "startswith": return Str(A(0)).StartsWith(Str(A(1)));
                case "round": return Math.Round(Dec(A(0)), args.Count > 1 ? (int)Dec(A(1)) : 0, MidpointRounding.AwayFromZero);
                case "abs": return Math.Abs(Dec(A(0)));
                case "max": return Compare(A(0), A(1)) >= 0 ? A(0) : A(1);
                case "min": return Compare(A(0), A(1)) <= 0 ? A(0) : A(1);
                case "todecimal": case "todouble": return Dec(A(0));
                case "toint": return (int)Dec(A(0));
                case "now": case "localdatetimenow": return DateTime.Now;
                case "today": case "localdatetimetoday": return DateTime.Today;
                case "getyear": return ((DateTime)A(0)).Year;
                case "getmonth": return ((DateTime)A(0)).Month;
                case "getday": return ((DateTime)A(0)).Day;
                case "getdate": return ((DateTime)A(0)).Date;
                case "adddays": return ((DateTime)A(0)).AddDays((double)Dec(A(1)));
                case "addmonths": return ((DateTime)A(0)).AddMonths((int)Dec(A(1)));
                case "addyears": return ((DateTime)A(0)).AddYears((int)Dec(A(1)));
                case "datediffday": return (int)(((DateTime)A(1)).Date - ((DateTime)A(0)).Date).TotalDays;
                // Functions not listed here, such as GetHour or AddHours, end in a
                // FormatException, though the DevExpress criteria language also has them.
                default: throw new FormatException("Unknown function " + name + " in " + s);
            }
        }

        public static bool Bool(object v) => v is bool b ? b : v != null && !(v is DBNull) && (v is string t ? t.Length > 0 && !string.Equals(t, "false", StringComparison.OrdinalIgnoreCase) : Dec(v) != 0);
        public static string Str(object v) => v == null || v is DBNull ? "" : Convert.ToString(v, CultureInfo.CurrentCulture);
        public static bool IsNumeric(object v) => v is int || v is long || v is short || v is byte || v is decimal || v is double || v is float || v is uint || v is ulong || v is ushort || v is sbyte;
        public static decimal Dec(object v)
        {
            if (v == null || v is DBNull) return 0;
            if (v is bool b) return b ? 1 : 0;
            if (v is double d) return double.IsNaN(d) || double.IsInfinity(d) ? 0 : (decimal)d;
            if (v is string t) return decimal.TryParse(t, NumberStyles.Any, CultureInfo.CurrentCulture, out var r) ? r : 0;
            if (v.GetType().IsEnum) return Convert.ToInt64(v);
            return Convert.ToDecimal(v, CultureInfo.InvariantCulture);
        }
        /// <summary>
        /// All arithmetic here runs in decimal, so adding two int fields yields a decimal, and a
        /// null on only one side counts as 0. The DevExpress evaluator keeps the operands' numeric
        /// type and gives null for a null operand.
        /// </summary>
        static object Num(object a, object b, Func<decimal, decimal, decimal> f) => a == null && b == null ? null : (object)f(Dec(a), Dec(b));
        public static int Compare(object a, object b)
        {
            if ((a == null || a is DBNull) && (b == null || b is DBNull)) return 0;
            if (a == null || a is DBNull) return -1;
            if (b == null || b is DBNull) return 1;
            if ((IsNumeric(a) || a is bool || a.GetType().IsEnum) && (IsNumeric(b) || b is bool || b.GetType().IsEnum)) return Dec(a).CompareTo(Dec(b));
            if (a is DateTime da && b is DateTime db) return da.CompareTo(db);
            if (a is bool || b is bool) return Bool(a).CompareTo(Bool(b));
            return string.Compare(Str(a), Str(b), StringComparison.CurrentCulture);
        }
    }
}
