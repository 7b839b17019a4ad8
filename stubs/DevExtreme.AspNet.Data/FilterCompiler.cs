// Stand-in for DevExtreme.AspNet.Data (not served here): only the members this project calls.
using System;
using System.Collections;
using System.Globalization;
using System.Linq;
using System.Linq.Expressions;
using DevExtreme.AspNet.Data.Helpers;

namespace DevExtreme.AspNet.Data
{
    /// <summary>Turns a DevExtreme filter array into a predicate over the data item.</summary>
    internal static class FilterCompiler
    {
        public static Expression<Func<T, bool>> Compile<T>(IList filter)
        {
            var p = Expression.Parameter(typeof(T), "obj");
            return Expression.Lambda<Func<T, bool>>(Node(p, filter), p);
        }

        internal static Expression Access(Expression item, string path) =>
            path.Split(new[] { '.' }).Aggregate(item, Expression.PropertyOrField);

        private static Expression Node(ParameterExpression p, IList f)
        {
            if (f.Count == 2 && "!".Equals(f[0])) return Expression.Not(Node(p, (IList)f[1]));
            if (f.Count > 0 && f[0] is IList)
            {
                Expression result = null;
                var or = false;
                foreach (var item in f)
                {
                    if (item is string op) { or = op.Equals("or", StringComparison.OrdinalIgnoreCase); continue; }
                    var e = Node(p, (IList)item);
                    // Operators fold left to right, so [a, "or", b, "and", c] gives (a || b) && c;
                    // DevExtreme instead rejects mixing "and" and "or" within one group.
                    result = result == null ? e : or ? Expression.OrElse(result, e) : Expression.AndAlso(result, e);
                }
                return result ?? Expression.Constant(true);
            }
            var info = new BinaryExpressionInfo
            {
                DataItemExpression = p,
                AccessorText = Convert.ToString(f[0], CultureInfo.InvariantCulture),
                Operation = f.Count > 2 ? Convert.ToString(f[1], CultureInfo.InvariantCulture).ToLowerInvariant() : "=",
                Value = f.Count > 2 ? f[2] : f[1]
            };
            lock (CustomFilterCompilers.Binary)
                foreach (var compiler in CustomFilterCompilers.Binary)
                {
                    var custom = compiler(info);
                    if (custom != null) return custom;
                }
            return Binary(Access(p, info.AccessorText), info.Operation, info.Value);
        }

        private static Expression Binary(Expression member, string op, object value)
        {
            if (member.Type == typeof(string))
            {
                var text = Expression.Constant(value == null ? null : Convert.ToString(value, CultureInfo.InvariantCulture), typeof(string));
                Expression Call(string name) => Expression.Call(member, typeof(string).GetMethod(name, new[] { typeof(string) }), text);
                var notNull = Expression.NotEqual(member, Expression.Constant(null, typeof(string)));
                switch (op)
                {
                    case "contains": return Expression.AndAlso(notNull, Call("Contains"));
                    case "notcontains": return Expression.Not(Expression.AndAlso(notNull, Call("Contains")));
                    case "startswith": return Expression.AndAlso(notNull, Call("StartsWith"));
                    case "endswith": return Expression.AndAlso(notNull, Call("EndsWith"));
                }
                if (op != "=" && op != "<>")
                {
                    var compare = Expression.Call(typeof(string).GetMethod("Compare", new[] { typeof(string), typeof(string) }), member, text);
                    return Relation(op, compare, Expression.Constant(0));
                }
                return Relation(op, member, text);
            }
            return Relation(op, member, Expression.Constant(ValueOf(value, member.Type), member.Type));
        }

        private static Expression Relation(string op, Expression left, Expression right)
        {
            switch (op)
            {
                case "=": return Expression.Equal(left, right);
                case "<>": return Expression.NotEqual(left, right);
                case ">": return Expression.GreaterThan(left, right);
                case ">=": return Expression.GreaterThanOrEqual(left, right);
                case "<": return Expression.LessThan(left, right);
                case "<=": return Expression.LessThanOrEqual(left, right);
                default: throw new NotSupportedException("Filter operation \"" + op + "\" is not supported.");
            }
        }

        /// <summary>The filter value as the member's type (enums from their number or name, dates from ISO text).</summary>
        private static object ValueOf(object value, Type type)
        {
            if (value == null) return null;
            var t = Nullable.GetUnderlyingType(type) ?? type;
            if (t.IsEnum) return value is string s ? Enum.Parse(t, s, true) : Enum.ToObject(t, Convert.ToInt64(value, CultureInfo.InvariantCulture));
            if (t == typeof(DateTime) && !(value is DateTime))
                return DateTime.Parse(Convert.ToString(value, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
            if (t == typeof(Guid)) return Guid.Parse(Convert.ToString(value, CultureInfo.InvariantCulture));
            return Convert.ChangeType(value, t, CultureInfo.InvariantCulture);
        }
    }
}
