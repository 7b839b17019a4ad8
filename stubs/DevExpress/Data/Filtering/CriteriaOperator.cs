/*
 * Compiles criteria text at once into nested closures that take a field getter, so evaluation
 * walks no operator tree. The parser descends through Or, And, Not, comparison, additive,
 * multiplicative, unary and primary levels, and that order sets precedence. Nulls sort below every
 * value, arithmetic with a null gives null, and ordering tests with a null give false.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;

namespace DevExpress.Data.Filtering
{
    /// <summary>A parsed filter criterion in the criteria language ([Field] = 'x' And Not [Id] In (1, 2) ...).</summary>
    public class CriteriaOperator
    {
        readonly string text;
        internal readonly Func<Func<string, object>, object> Eval;

        CriteriaOperator(string text, Func<Func<string, object>, object> eval) { this.text = text; Eval = eval; }

        public static CriteriaOperator Parse(string criteria, params object[] parameters)
        {
            if (string.IsNullOrWhiteSpace(criteria)) return null;
            var p = new Parser(criteria, parameters);
            var e = p.Or();
            p.Ws();
            // DevExpress reports bad syntax with CriteriaParserException, whereas this stub throws
            // FormatException here and throughout the parser.
            if (p.Pos < criteria.Length) throw new FormatException("Unexpected text at " + p.Pos + " in criteria: " + criteria);
            return new CriteriaOperator(criteria, e);
        }

        public static string ToString(CriteriaOperator op) { return op == null ? string.Empty : op.text; }
        /// <summary>
        /// Gives back the text exactly as it was parsed, whereas DevExpress rebuilds a normalized
        /// string from the operator tree, so spacing, case and bracketing may differ from the real
        /// class.
        /// </summary>
        public override string ToString() { return text; }

        /// <summary>Evaluates against a value getter; a null result counts as false for filters.</summary>
        internal bool Fit(Func<string, object> get) { return Eval(get) is bool b && b; }

        class Parser
        {
            readonly string s; readonly object[] args; int argIndex; public int Pos;
            public Parser(string s, object[] args) { this.s = s; this.args = args ?? new object[0]; }

            public void Ws() { while (Pos < s.Length && char.IsWhiteSpace(s[Pos])) Pos++; }
            bool Sym(string sym)
            {
                Ws();
                if (string.Compare(s, Pos, sym, 0, sym.Length, StringComparison.Ordinal) != 0) return false;
                Pos += sym.Length; return true;
            }
            bool Word(string w)
            {
                Ws();
                if (Pos + w.Length > s.Length || string.Compare(s, Pos, w, 0, w.Length, StringComparison.OrdinalIgnoreCase) != 0) return false;
                if (Pos + w.Length < s.Length && (char.IsLetterOrDigit(s[Pos + w.Length]) || s[Pos + w.Length] == '_')) return false;
                Pos += w.Length; return true;
            }
            void Expect(string sym) { if (!Sym(sym)) throw new FormatException("Expected '" + sym + "' at " + Pos + " in criteria: " + s); }

            public Func<Func<string, object>, object> Or()
            {
                var l = And();
                while (Word("Or") || Sym("||")) { var a = l; var b = And(); l = g => Truth(a(g)) || Truth(b(g)); }
                return l;
            }
            Func<Func<string, object>, object> And()
            {
                var l = Not();
                while (Word("And") || Sym("&&")) { var a = l; var b = Not(); l = g => Truth(a(g)) && Truth(b(g)); }
                return l;
            }
            Func<Func<string, object>, object> Not()
            {
                if (Word("Not") || (Peek('!') && !PeekAt(1, '=') && Sym("!"))) { var a = Not(); return g => !Truth(a(g)); }
                return Compare();
            }
            bool Peek(char c) { Ws(); return Pos < s.Length && s[Pos] == c; }
            bool PeekAt(int off, char c) { return Pos + off < s.Length && s[Pos + off] == c; }

            Func<Func<string, object>, object> Compare()
            {
                var l = Additive();
                if (Word("Is"))
                {
                    bool not = Word("Not");
                    if (!Word("Null")) throw new FormatException("Expected Null in criteria: " + s);
                    return g => (l(g) == null) != not;
                }
                if (Word("In"))
                {
                    Expect("(");
                    var items = new List<Func<Func<string, object>, object>>();
                    if (!Sym(")")) { do items.Add(Additive()); while (Sym(",")); Expect(")"); }
                    return g => { var v = l(g); foreach (var i in items) if (Cmp(v, i(g)) == 0) return true; return false; };
                }
                if (Word("Between"))
                {
                    Expect("("); var lo = Additive(); Expect(","); var hi = Additive(); Expect(")");
                    return g => { var v = l(g); return v != null && Cmp(v, lo(g)) >= 0 && Cmp(v, hi(g)) <= 0; };
                }
                if (Word("Like")) { var r = Additive(); return g => Like(l(g), r(g)); }
                string[] ops = { "==", "<>", "!=", "<=", ">=", "=", "<", ">" };
                foreach (var op in ops)
                {
                    if (!Sym(op)) continue;
                    var r = Additive();
                    switch (op)
                    {
                        case "=": case "==": return g => Cmp(l(g), r(g)) == 0;
                        case "<>": case "!=": return g => Cmp(l(g), r(g)) != 0;
                        case "<": return g => Ordered(l(g), r(g), c => c < 0);
                        case ">": return g => Ordered(l(g), r(g), c => c > 0);
                        case "<=": return g => Ordered(l(g), r(g), c => c <= 0);
                        default: return g => Ordered(l(g), r(g), c => c >= 0);
                    }
                }
                return l;
            }

            Func<Func<string, object>, object> Additive()
            {
                var l = Multiplicative();
                while (true)
                {
                    if (Sym("+")) { var a = l; var b = Multiplicative(); l = g => Arith(a(g), b(g), '+'); }
                    else if (Peek('-')) { Pos++; var a = l; var b = Multiplicative(); l = g => Arith(a(g), b(g), '-'); }
                    else return l;
                }
            }
            Func<Func<string, object>, object> Multiplicative()
            {
                var l = Unary();
                while (true)
                {
                    char c = Peek('*') ? '*' : Peek('/') ? '/' : Peek('%') ? '%' : '\0';
                    if (c == '\0') return l;
                    Pos++; var a = l; var b = Unary(); l = g => Arith(a(g), b(g), c);
                }
            }
            Func<Func<string, object>, object> Unary()
            {
                if (Peek('-')) { Pos++; var a = Unary(); return g => Arith(0, a(g), '-'); }
                return Primary();
            }

            Func<Func<string, object>, object> Primary()
            {
                Ws();
                if (Pos >= s.Length) throw new FormatException("Unexpected end of criteria: " + s);
                char c = s[Pos];
                if (c == '(') { Pos++; var e = Or(); Expect(")"); return e; }
                if (c == '[')
                {
                    int end = s.IndexOf(']', Pos);
                    var name = s.Substring(Pos + 1, end - Pos - 1); Pos = end + 1;
                    return g => g(name);
                }
                if (c == '\'')
                {
                    var sb = new System.Text.StringBuilder(); Pos++;
                    while (true)
                    {
                        if (Pos >= s.Length) throw new FormatException("Unclosed string in criteria: " + s);
                        if (s[Pos] == '\'') { if (PeekAt(1, '\'')) { sb.Append('\''); Pos += 2; continue; } Pos++; break; }
                        sb.Append(s[Pos++]);
                    }
                    var str = sb.ToString(); return g => str;
                }
                if (c == '#')
                {
                    int end = s.IndexOf('#', Pos + 1);
                    var d = DateTime.Parse(s.Substring(Pos + 1, end - Pos - 1), CultureInfo.InvariantCulture); Pos = end + 1;
                    return g => d;
                }
                if (c == '?') { Pos++; var v = argIndex < args.Length ? args[argIndex++] : null; return g => v; }
                if (char.IsDigit(c) || c == '.')
                {
                    int st = Pos;
                    while (Pos < s.Length && (char.IsDigit(s[Pos]) || s[Pos] == '.')) Pos++;
                    var num = s.Substring(st, Pos - st);
                    object v;
                    if (Pos < s.Length && "mMdDfFlL".IndexOf(s[Pos]) >= 0) Pos++;
                    if (num.Contains(".")) v = decimal.Parse(num, CultureInfo.InvariantCulture);
                    else { long n = long.Parse(num, CultureInfo.InvariantCulture); v = n >= int.MinValue && n <= int.MaxValue ? (object)(int)n : n; }
                    return g => v;
                }
                if (char.IsLetter(c) || c == '_')
                {
                    int st = Pos;
                    while (Pos < s.Length && (char.IsLetterOrDigit(s[Pos]) || s[Pos] == '_' || s[Pos] == '.')) Pos++;
                    var id = s.Substring(st, Pos - st);
                    if (id.Equals("True", StringComparison.OrdinalIgnoreCase)) return g => true;
                    if (id.Equals("False", StringComparison.OrdinalIgnoreCase)) return g => false;
                    if (id.Equals("Null", StringComparison.OrdinalIgnoreCase)) return g => null;
                    if (!Peek('(')) return g => g(id);
                    Pos++;
                    var a = new List<Func<Func<string, object>, object>>();
                    if (!Sym(")")) { do a.Add(Or()); while (Sym(",")); Expect(")"); }
                    return Function(id, a.ToArray());
                }
                throw new FormatException("Unexpected '" + c + "' at " + Pos + " in criteria: " + s);
            }

            Func<Func<string, object>, object> Function(string name, Func<Func<string, object>, object>[] a)
            {
                Func<Func<string, object>, string> str = g => Convert.ToString(a[0](g), CultureInfo.CurrentCulture) ?? "";
                switch (name.ToLowerInvariant())
                {
                    case "contains": return g => a[0](g) != null && str(g).IndexOf(Convert.ToString(a[1](g)), StringComparison.OrdinalIgnoreCase) >= 0;
                    case "startswith": return g => a[0](g) != null && str(g).StartsWith(Convert.ToString(a[1](g)), StringComparison.OrdinalIgnoreCase);
                    case "endswith": return g => a[0](g) != null && str(g).EndsWith(Convert.ToString(a[1](g)), StringComparison.OrdinalIgnoreCase);
                    case "isnull": return a.Length == 1 ? (Func<Func<string, object>, object>)(g => a[0](g) == null) : g => a[0](g) ?? a[1](g);
                    case "isnullorempty": return g => a[0](g) == null || str(g).Length == 0;
                    case "len": return g => a[0](g) == null ? null : (object)str(g).Length;
                    case "lower": return g => a[0](g) == null ? null : str(g).ToLower();
                    case "upper": return g => a[0](g) == null ? null : str(g).ToUpper();
                    case "trim": return g => a[0](g) == null ? null : str(g).Trim();
                    case "iif": return g => Truth(a[0](g)) ? a[1](g) : a[2](g);
                    case "today": return g => DateTime.Today;
                    case "now": case "getdate": return g => DateTime.Now;
                    case "getyear": return g => a[0](g) == null ? null : (object)Convert.ToDateTime(a[0](g)).Year;
                    case "getmonth": return g => a[0](g) == null ? null : (object)Convert.ToDateTime(a[0](g)).Month;
                    case "getday": return g => a[0](g) == null ? null : (object)Convert.ToDateTime(a[0](g)).Day;
                    case "adddays": return g => a[0](g) == null ? null : (object)Convert.ToDateTime(a[0](g)).AddDays(Convert.ToDouble(a[1](g)));
                    case "datediffday": return g => (object)(Convert.ToDateTime(a[1](g)).Date - Convert.ToDateTime(a[0](g)).Date).Days;
                    case "tostr": return g => Convert.ToString(a[0](g), CultureInfo.CurrentCulture);
                    case "toint": return g => Convert.ToInt32(a[0](g), CultureInfo.CurrentCulture);
                    case "todecimal": return g => Convert.ToDecimal(a[0](g), CultureInfo.CurrentCulture);
                    case "abs": return g => Math.Abs(Convert.ToDecimal(a[0](g)));
                    case "round": return g => Math.Round(Convert.ToDecimal(a[0](g)), a.Length > 1 ? Convert.ToInt32(a[1](g)) : 0);
                    case "concat": return g => { var sb = new System.Text.StringBuilder(); foreach (var f in a) sb.Append(Convert.ToString(f(g), CultureInfo.CurrentCulture)); return sb.ToString(); };
                    case "substring": return g => a.Length > 2 ? str(g).Substring(Convert.ToInt32(a[1](g)), Convert.ToInt32(a[2](g))) : str(g).Substring(Convert.ToInt32(a[1](g)));
                    default: throw new FormatException("Unknown function " + name + " in criteria: " + s);
                }
            }
        }

        static bool Truth(object v) { return v is bool b ? b : v != null && Convert.ToBoolean(v, CultureInfo.InvariantCulture); }

        static bool IsNumber(object v) { return v is sbyte || v is byte || v is short || v is ushort || v is int || v is uint || v is long || v is ulong || v is float || v is double || v is decimal; }

        /// <summary>Compares two values: numbers numerically, enums by number, strings case-insensitively; null equals only null.</summary>
        internal static int Cmp(object a, object b)
        {
            if (a == null || a is DBNull) return b == null || b is DBNull ? 0 : -1;
            if (b == null || b is DBNull) return 1;
            if (a is Enum) a = Convert.ToInt64(a);
            if (b is Enum) b = Convert.ToInt64(b);
            if (IsNumber(a) && IsNumber(b)) return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b));
            if (a is bool && b is string bs) return ((bool)a).CompareTo(bool.Parse(bs));
            if (a is string && b is string) return string.Compare((string)a, (string)b, StringComparison.OrdinalIgnoreCase);
            if (a is DateTime da && b is DateTime db) return da.CompareTo(db);
            if (a.GetType() != b.GetType())
            {
                try { b = Convert.ChangeType(b, a.GetType(), CultureInfo.InvariantCulture); } catch { return string.Compare(a.ToString(), b.ToString(), StringComparison.OrdinalIgnoreCase); }
            }
            return a is IComparable c ? c.CompareTo(b) : (a.Equals(b) ? 0 : string.Compare(a.ToString(), b.ToString(), StringComparison.Ordinal));
        }

        static object Ordered(object a, object b, Func<int, bool> test)
        {
            if (a == null || b == null) return false;
            return test(Cmp(a, b));
        }

        static object Arith(object a, object b, char op)
        {
            if (a == null || b == null) return null;
            if (op == '+' && (a is string || b is string)) return Convert.ToString(a) + Convert.ToString(b);
            if (a is DateTime d1 && b is DateTime d2 && op == '-') return d1 - d2;
            decimal x = Convert.ToDecimal(a), y = Convert.ToDecimal(b);
            switch (op)
            {
                case '+': return x + y;
                case '-': return x - y;
                case '*': return x * y;
                case '/': return x / y;
                default: return x % y;
            }
        }

        static bool Like(object v, object pattern)
        {
            if (v == null || pattern == null) return false;
            var rx = "^" + System.Text.RegularExpressions.Regex.Escape(pattern.ToString()).Replace("%", ".*").Replace("_", ".") + "$";
            return System.Text.RegularExpressions.Regex.IsMatch(v.ToString(), rx, System.Text.RegularExpressions.RegexOptions.IgnoreCase | System.Text.RegularExpressions.RegexOptions.Singleline);
        }
    }
}
