// Stand-in for the vendor's criteria language: evaluates a criteria tree against objects in memory.
using System.Collections;
using System.Collections.Concurrent;
using System.Globalization;
using System.Reflection;

namespace DevExpress.Data.Filtering.Helpers
{
    // Members are read by reflection (or MemberResolver, tried first). Null follows database rules:
    // a comparison with null is unknown (null), Not of unknown stays unknown, and Fit is true only for true.
    public static class CriteriaEvaluator
    {
        public static Func<object> CurrentUserId;
        public static Func<object, bool> IsNewObject;
        public static Func<object, string, (bool found, object value)> MemberResolver;

        // A top-level aggregate such as Count() is taken over the target itself, which must then be a collection.
        public static object Evaluate(CriteriaOperator op, object target) => Eval(op, new Frame(target, null));

        public static bool Fit(CriteriaOperator op, object target) => ReferenceEquals(op, null) || ToBool(Evaluate(op, target)) == true;

        sealed class Frame
        {
            public readonly object Current;
            public readonly Frame Parent;
            public Frame(object current, Frame parent) { Current = current; Parent = parent; }
        }

        static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        static object Eval(CriteriaOperator op, Frame f)
        {
            switch (op)
            {
                case null: return null;
                case OperandValue v: return v.Value is DBNull ? null : v.Value;
                case OperandProperty p: return Property(p.PropertyName, f);
                case GroupOperator g: return Group(g, f);
                case BinaryOperator b: return Binary(b.OperatorType, Eval(b.LeftOperand, f), Eval(b.RightOperand, f));
                case UnaryOperator u: return Unary(u, f);
                case InOperator i: return In(i, f);
                case BetweenOperator bt:
                    return And3(Compare3(BinaryOperatorType.GreaterOrEqual, Eval(bt.TestExpression, f), Eval(bt.BeginExpression, f)),
                                Compare3(BinaryOperatorType.LessOrEqual, Eval(bt.TestExpression, f), Eval(bt.EndExpression, f)));
                case FunctionOperator fn: return Function(fn, f);
                case AggregateOperand a: return AggregateValue(a, f);
                case LambdaCriteriaOperator l: return l.Invoke(f.Current);
            }
            throw new NotSupportedException($"{op.GetType().Name} cannot be evaluated on objects in memory: {op}");
        }

        // ---- members ----

        static object Property(string path, Frame f)
        {
            if (string.IsNullOrEmpty(path)) return f.Current;
            while (path.StartsWith("^", StringComparison.Ordinal))
            {
                f = f.Parent ?? throw new InvalidOperationException("'^' used outside a collection condition");
                path = path.Substring(1).TrimStart('.');
                if (path.Length == 0) return f.Current;
            }
            object obj = f.Current;
            var parts = path.Split('.');
            int start = string.Equals(parts[0], "This", StringComparison.OrdinalIgnoreCase) ? 1 : 0;
            for (int i = start; i < parts.Length; i++)
            {
                if (obj == null) return null;
                obj = Member(obj, parts[i]);
            }
            return obj is DBNull ? null : obj;
        }

        static readonly ConcurrentDictionary<(Type, string), MemberInfo> members = new();

        static object Member(object obj, string name)
        {
            if (MemberResolver != null)
            {
                var (found, value) = MemberResolver(obj, name);
                if (found) return value;
            }
            var type = obj.GetType();
            var member = members.GetOrAdd((type, name), key => FindMember(key.Item1, key.Item2));
            return member switch
            {
                PropertyInfo p => p.GetValue(obj, null),
                FieldInfo fi => fi.GetValue(obj),
                _ => throw new InvalidOperationException($"Criteria property '{name}' not found on type {type.FullName}"),
            };
        }

        static MemberInfo FindMember(Type type, string name)
        {
            foreach (var comparison in new[] { StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase })
                for (var t = type; t != null; t = t.BaseType)
                {
                    const BindingFlags flags = BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly;
                    var p = t.GetProperties(flags).FirstOrDefault(x => string.Equals(x.Name, name, comparison) && x.GetIndexParameters().Length == 0 && x.CanRead);
                    if (p != null) return p;
                    var fi = t.GetFields(flags).FirstOrDefault(x => string.Equals(x.Name, name, comparison));
                    if (fi != null) return fi;
                }
            return null;
        }

        // ---- logic ----

        static bool? ToBool(object v) => v switch
        {
            null => null,
            bool b => b,
            string s => bool.Parse(s),
            _ => Convert.ToDecimal(v, Inv) != 0,
        };

        static object And3(object a, object b)
        {
            var x = ToBool(a); var y = ToBool(b);
            if (x == false || y == false) return false;
            return x == null || y == null ? null : true;
        }

        static object Group(GroupOperator g, Frame f)
        {
            bool and = g.OperatorType == GroupOperatorType.And;
            bool unknown = false;
            foreach (var op in g.Operands)
            {
                if (ReferenceEquals(op, null)) continue;
                var v = ToBool(Eval(op, f));
                if (v == null) unknown = true;
                else if (v.Value != and) return v.Value;
            }
            return unknown ? null : and;
        }

        static object Unary(UnaryOperator u, Frame f)
        {
            var v = Eval(u.Operand, f);
            switch (u.OperatorType)
            {
                case UnaryOperatorType.IsNull: return v == null;
                case UnaryOperatorType.Not: var b = ToBool(v); return b == null ? null : !b.Value;
                case UnaryOperatorType.Plus: return v;
                case UnaryOperatorType.Minus: return v == null ? null : Binary(BinaryOperatorType.Minus, 0, v);
                default:
                    if (v == null) return null;
                    v = Plain(v);
                    return v is long l ? ~l : v is bool bb ? !bb : ~Convert.ToInt32(v, Inv);
            }
        }

        static object In(InOperator i, Frame f)
        {
            var left = Eval(i.LeftOperand, f);
            if (left == null) return null;
            bool unknown = false;
            foreach (var op in i.Operands)
            {
                var r = Eval(op, f);
                if (r == null) { unknown = true; continue; }
                if (AreEqual(left, r)) return true;
            }
            return unknown ? null : false;
        }

        // ---- comparison and arithmetic ----

        static object Binary(BinaryOperatorType type, object a, object b)
        {
            switch (type)
            {
                case BinaryOperatorType.Equal: case BinaryOperatorType.NotEqual:
                case BinaryOperatorType.Less: case BinaryOperatorType.LessOrEqual:
                case BinaryOperatorType.Greater: case BinaryOperatorType.GreaterOrEqual:
                    return Compare3(type, a, b);
            }
            if (a == null || b == null) return null;
            if (type == BinaryOperatorType.Plus && (a is string || b is string)) return Convert.ToString(a, Inv) + Convert.ToString(b, Inv);
            a = Plain(a); b = Plain(b);
            switch (a)
            {
                case DateTime d when b is TimeSpan t: return type == BinaryOperatorType.Plus ? d + t : type == BinaryOperatorType.Minus ? d - t : throw Bad(type, a, b);
                case DateTime d1 when b is DateTime d2 && type == BinaryOperatorType.Minus: return d1 - d2;
                case TimeSpan t1 when b is TimeSpan t2: return type == BinaryOperatorType.Plus ? t1 + t2 : type == BinaryOperatorType.Minus ? t1 - t2 : throw Bad(type, a, b);
                case bool x when b is bool y:
                    return type switch { BinaryOperatorType.BitwiseAnd => x & y, BinaryOperatorType.BitwiseOr => x | y, BinaryOperatorType.BitwiseXor => x ^ y, _ => throw Bad(type, a, b) };
            }
            if (!IsNumber(a) || !IsNumber(b)) throw Bad(type, a, b);
            if (a is double || a is float || b is double || b is float)
            {
                double x = Convert.ToDouble(a, Inv), y = Convert.ToDouble(b, Inv);
                return type switch
                {
                    BinaryOperatorType.Plus => x + y, BinaryOperatorType.Minus => x - y, BinaryOperatorType.Multiply => x * y,
                    BinaryOperatorType.Divide => x / y, BinaryOperatorType.Modulo => x % y, _ => throw Bad(type, a, b),
                };
            }
            if (a is decimal || b is decimal)
            {
                decimal x = Convert.ToDecimal(a, Inv), y = Convert.ToDecimal(b, Inv);
                return type switch
                {
                    BinaryOperatorType.Plus => x + y, BinaryOperatorType.Minus => x - y, BinaryOperatorType.Multiply => x * y,
                    BinaryOperatorType.Divide => x / y, BinaryOperatorType.Modulo => x % y, _ => throw Bad(type, a, b),
                };
            }
            long p = Convert.ToInt64(a, Inv), q = Convert.ToInt64(b, Inv);
            long r = type switch
            {
                BinaryOperatorType.Plus => p + q, BinaryOperatorType.Minus => p - q, BinaryOperatorType.Multiply => p * q,
                BinaryOperatorType.Divide => p / q, BinaryOperatorType.Modulo => p % q,
                BinaryOperatorType.BitwiseAnd => p & q, BinaryOperatorType.BitwiseOr => p | q, BinaryOperatorType.BitwiseXor => p ^ q,
                _ => throw Bad(type, a, b),
            };
            bool wide = a is long || a is ulong || a is uint || b is long || b is ulong || b is uint;
            return !wide && r >= int.MinValue && r <= int.MaxValue ? (object)(int)r : r;
        }

        static Exception Bad(BinaryOperatorType type, object a, object b)
            => new InvalidOperationException($"Criteria operator {type} cannot be applied to {a.GetType().Name} and {b.GetType().Name}");

        static bool IsNumber(object v) => v is int or long or decimal or double or float or short or byte or sbyte or ushort or uint or ulong;

        // An enum as its underlying number, a char as a string.
        static object Plain(object v) => v is Enum e ? Convert.ChangeType(e, Enum.GetUnderlyingType(e.GetType()), Inv) : v is char c ? c.ToString() : v;

        static object Compare3(BinaryOperatorType type, object a, object b)
        {
            if (a == null || b == null) return null;
            if (type == BinaryOperatorType.Equal) return AreEqual(a, b);
            if (type == BinaryOperatorType.NotEqual) return !AreEqual(a, b);
            if (!TryCompare(a, b, out int c)) throw new InvalidOperationException($"Criteria cannot compare {a.GetType().Name} '{a}' with {b.GetType().Name} '{b}'");
            return type switch
            {
                BinaryOperatorType.Less => c < 0, BinaryOperatorType.LessOrEqual => c <= 0,
                BinaryOperatorType.Greater => c > 0, _ => c >= 0,
            };
        }

        static bool AreEqual(object a, object b)
        {
            // An enum equals a string that names it.
            if (a is Enum && b is string s1) return a.ToString() == s1;
            if (b is Enum && a is string s2) return b.ToString() == s2;
            if (TryCompare(a, b, out int c)) return c == 0;
            if (Equals(a, b)) return true;
            // A persistent object equals another copy of itself and its own key, as a database compares keys.
            var ka = KeyOf(a); var kb = KeyOf(b);
            if (ka != null && kb != null) return Equals(ka, kb);
            if (ka != null && !IsEntity(b)) return AreEqual(ka, b);
            if (kb != null && !IsEntity(a)) return AreEqual(a, kb);
            return false;
        }

        static bool IsEntity(object o) => !(o is string || o is ValueType || o is IEnumerable);

        static readonly ConcurrentDictionary<Type, MemberInfo> keys = new();

        // The key of an object: a member marked with an attribute named KeyAttribute, else Oid; null
        // when it has none or it is still the default value (an object not given its key yet).
        static object KeyOf(object o)
        {
            if (!IsEntity(o)) return null;
            object key;
            var keyMember = keys.GetOrAdd(o.GetType(), t =>
                t.GetProperties(BindingFlags.Public | BindingFlags.Instance).FirstOrDefault(p => p.GetCustomAttributes(true).Any(x => x.GetType().Name == "KeyAttribute"))
                ?? FindMember(t, "Oid"));
            if (MemberResolver != null && MemberResolver(o, keyMember?.Name ?? "Oid") is (true, var resolved)) key = resolved;
            else if (keyMember is PropertyInfo p) key = p.GetValue(o, null);
            else if (keyMember is FieldInfo f) key = f.GetValue(o);
            else return null;
            return key == null || (key.GetType().IsValueType && Equals(key, Activator.CreateInstance(key.GetType()))) ? null : key;
        }

        static bool TryCompare(object a, object b, out int result)
        {
            result = 0;
            if (a is Enum && b is string sb && TryEnum(a.GetType(), sb, out var eb)) b = eb;
            else if (b is Enum && a is string sa && TryEnum(b.GetType(), sa, out var ea)) a = ea;
            a = Plain(a); b = Plain(b);
            if (a is string x && b is string y) { result = Math.Sign(string.CompareOrdinal(x, y)); return true; }
            // A string against a number or a bool is read as one, as a database converts it.
            if (a is string sn && (IsNumber(b) || b is bool)) { if (!TryConvert(sn, b, out a)) return false; }
            else if (b is string sm && (IsNumber(a) || a is bool)) { if (!TryConvert(sm, a, out b)) return false; }
            if (a is bool ba && b is bool bb) { result = ba.CompareTo(bb); return true; }
            if (IsNumber(a) && IsNumber(b))
            {
                if (a is double || a is float || b is double || b is float) result = Convert.ToDouble(a, Inv).CompareTo(Convert.ToDouble(b, Inv));
                else result = Convert.ToDecimal(a, Inv).CompareTo(Convert.ToDecimal(b, Inv));
                return true;
            }
            if (a is DateTime || b is DateTime)
            {
                if (!TryDate(a, out var d1) || !TryDate(b, out var d2)) return false;
                result = d1.CompareTo(d2); return true;
            }
            if (a is Guid || b is Guid)
            {
                if (!TryGuid(a, out var g1) || !TryGuid(b, out var g2)) return false;
                result = g1.CompareTo(g2); return true;
            }
            if (a.GetType() == b.GetType() && a is IComparable ca) { result = ca.CompareTo(b); return true; }
            return false;
        }

        static bool TryConvert(string s, object like, out object value)
        {
            value = null;
            if (like is bool) { if (!bool.TryParse(s, out var b)) return false; value = b; return true; }
            if (like is double || like is float) { if (!double.TryParse(s, NumberStyles.Float, Inv, out var d)) return false; value = d; return true; }
            if (!decimal.TryParse(s, NumberStyles.Float, Inv, out var m)) return false;
            value = m; return true;
        }

        static bool TryEnum(Type type, string s, out object value)
        {
            value = null;
            if (!Enum.GetNames(type).Contains(s)) return false;
            value = Enum.Parse(type, s);
            return true;
        }

        static bool TryDate(object v, out DateTime d)
        {
            switch (v)
            {
                case DateTime x: d = x; return true;
                case DateTimeOffset o: d = o.DateTime; return true;
                case string s: return DateTime.TryParse(s, Inv, DateTimeStyles.None, out d);
            }
            d = default; return false;
        }

        static bool TryGuid(object v, out Guid g)
        {
            if (v is Guid x) { g = x; return true; }
            if (v is string s) return Guid.TryParse(s, out g);
            g = default; return false;
        }

        static DateTime ToDate(object v) => TryDate(v, out var d) ? d : Convert.ToDateTime(v, Inv);

        // ---- aggregates ----

        static object AggregateValue(AggregateOperand a, Frame f)
        {
            IEnumerable items;
            if (a.IsTopLevel)
                items = f.Current as IEnumerable ?? throw new InvalidOperationException($"Top-level {a.AggregateType}() needs a collection to evaluate on");
            else
            {
                var value = Property(a.CollectionProperty.PropertyName, f);
                if (value != null && (value is string || value is not IEnumerable))
                    throw new InvalidOperationException($"Criteria property '{a.CollectionProperty.PropertyName}' is not a collection");
                items = (IEnumerable)value ?? Array.Empty<object>();
            }
            int count = 0;
            object acc = null, single = null;
            foreach (var item in items)
            {
                var inner = new Frame(item, f);
                if (!ReferenceEquals(a.Condition, null) && ToBool(Eval(a.Condition, inner)) != true) continue;
                if (a.AggregateType == Aggregate.Exists) return true;
                count++;
                if (a.AggregateType == Aggregate.Count) continue;
                var v = ReferenceEquals(a.AggregatedExpression, null) ? item : Eval(a.AggregatedExpression, inner);
                if (a.AggregateType == Aggregate.Single)
                {
                    if (count > 1) throw new InvalidOperationException("Single() found more than one element");
                    single = v;
                    continue;
                }
                if (v == null) { count--; continue; }
                switch (a.AggregateType)
                {
                    case Aggregate.Sum: case Aggregate.Avg: acc = acc == null ? v : Binary(BinaryOperatorType.Plus, acc, v); break;
                    case Aggregate.Min: if (acc == null || TryCompare(v, acc, out int c1) && c1 < 0) acc = v; break;
                    case Aggregate.Max: if (acc == null || TryCompare(v, acc, out int c2) && c2 > 0) acc = v; break;
                }
            }
            switch (a.AggregateType)
            {
                case Aggregate.Exists: return false;
                case Aggregate.Count: return count;
                case Aggregate.Single: return single;
                case Aggregate.Avg:
                    if (acc == null) return null;
                    return acc is double || acc is float ? Convert.ToDouble(acc, Inv) / count : (object)(Convert.ToDecimal(acc, Inv) / count);
                default: return acc;
            }
        }

        // ---- functions ----

        static object Function(FunctionOperator fn, Frame f)
        {
            var ops = fn.Operands;
            if (fn.OperatorType == FunctionOperatorType.Custom) return Custom(fn, f);
            if (fn.OperatorType == FunctionOperatorType.Iif)
            {
                int i = 0;
                for (; i + 1 < ops.Count; i += 2)
                    if (ToBool(Eval(ops[i], f)) == true) return Eval(ops[i + 1], f);
                return i < ops.Count ? Eval(ops[i], f) : null;
            }
            var args = ops.Select(o => Eval(o, f)).ToArray();
            object A(int i) => i < args.Length ? args[i] : null;
            bool anyNull = args.Any(x => x == null);
            // This stub handles only the functions named in its two switches, plus Custom and Iif.
            // Any other FunctionOperatorType, such as Power, Sqrt, Log, Max or
            // LocalDateTimeThisMonth, reaches the NotSupportedException at the end. The DevExpress
            // evaluator computes these functions instead.
            switch (fn.OperatorType)
            {
                case FunctionOperatorType.IsNull:
                    return args.Length == 1 ? args[0] == null : args.FirstOrDefault(x => x != null);
                case FunctionOperatorType.IsNullOrEmpty: return args[0] == null || Convert.ToString(args[0], Inv).Length == 0;
                case FunctionOperatorType.Concat: return string.Concat(args.Select(x => Convert.ToString(x, CultureInfo.CurrentCulture)));
                case FunctionOperatorType.LocalDateTimeToday: case FunctionOperatorType.Today: return DateTime.Today;
                case FunctionOperatorType.LocalDateTimeNow: case FunctionOperatorType.Now: return DateTime.Now;
                case FunctionOperatorType.LocalDateTimeTomorrow: return DateTime.Today.AddDays(1);
                case FunctionOperatorType.LocalDateTimeYesterday: return DateTime.Today.AddDays(-1);
                case FunctionOperatorType.UtcNow: return DateTime.UtcNow;
            }
            if (anyNull) return null;
            string S(int i) => Convert.ToString(args[i], Inv);
            int I(int i) => Convert.ToInt32(Plain(args[i]), Inv);
            switch (fn.OperatorType)
            {
                case FunctionOperatorType.Trim: return S(0).Trim();
                case FunctionOperatorType.Len: return S(0).Length;
                case FunctionOperatorType.Upper: return S(0).ToUpperInvariant();
                case FunctionOperatorType.Lower: return S(0).ToLowerInvariant();
                case FunctionOperatorType.Substring:
                    {
                        var s = S(0); int start = Math.Min(Math.Max(I(1), 0), s.Length);
                        return args.Length > 2 ? s.Substring(start, Math.Min(Math.Max(I(2), 0), s.Length - start)) : s.Substring(start);
                    }
                case FunctionOperatorType.Contains: return S(0).IndexOf(S(1), StringComparison.Ordinal) >= 0;
                case FunctionOperatorType.StartsWith: return S(0).StartsWith(S(1), StringComparison.Ordinal);
                case FunctionOperatorType.EndsWith: return S(0).EndsWith(S(1), StringComparison.Ordinal);
                case FunctionOperatorType.Replace: return S(0).Replace(S(1), S(2));
                case FunctionOperatorType.CharIndex: return S(1).IndexOf(S(0), args.Length > 2 ? I(2) : 0, StringComparison.Ordinal);
                case FunctionOperatorType.PadLeft: return S(0).PadLeft(I(1), args.Length > 2 ? S(2)[0] : ' ');
                case FunctionOperatorType.PadRight: return S(0).PadRight(I(1), args.Length > 2 ? S(2)[0] : ' ');
                case FunctionOperatorType.ToStr: return A(0) is Enum e ? e.ToString() : S(0);
                case FunctionOperatorType.ToInt: return (int)ToNumber(args[0]);
                case FunctionOperatorType.ToLong: return (long)ToNumber(args[0]);
                case FunctionOperatorType.ToDecimal: return args[0] is double d0 ? (decimal)d0 : ToDecimal(args[0]);
                case FunctionOperatorType.ToDouble: return Convert.ToDouble(ToScalar(args[0]), Inv);
                case FunctionOperatorType.ToFloat: return Convert.ToSingle(ToScalar(args[0]), Inv);
                case FunctionOperatorType.Round:
                    {
                        int digits = args.Length > 1 ? I(1) : 0;
                        var v = Plain(args[0]);
                        return v is double d ? Math.Round(d, digits, MidpointRounding.AwayFromZero)
                            : v is float fl ? (float)Math.Round(fl, digits, MidpointRounding.AwayFromZero)
                            : v is decimal m ? Math.Round(m, digits, MidpointRounding.AwayFromZero) : v;
                    }
                case FunctionOperatorType.Abs:
                    {
                        var v = Plain(args[0]);
                        return v switch { int i => Math.Abs(i), long l => Math.Abs(l), decimal m => Math.Abs(m), double d => Math.Abs(d), float fl => Math.Abs(fl), _ => Math.Abs(Convert.ToDecimal(v, Inv)) };
                    }
                case FunctionOperatorType.Floor: return Plain(args[0]) is double fd ? Math.Floor(fd) : (object)Math.Floor(Convert.ToDecimal(args[0], Inv));
                case FunctionOperatorType.Ceiling: return Plain(args[0]) is double cd ? Math.Ceiling(cd) : (object)Math.Ceiling(Convert.ToDecimal(args[0], Inv));
                case FunctionOperatorType.AddDays: return ToDate(args[0]).AddDays(Convert.ToDouble(args[1], Inv));
                case FunctionOperatorType.AddHours: return ToDate(args[0]).AddHours(Convert.ToDouble(args[1], Inv));
                case FunctionOperatorType.AddMinutes: return ToDate(args[0]).AddMinutes(Convert.ToDouble(args[1], Inv));
                case FunctionOperatorType.AddSeconds: return ToDate(args[0]).AddSeconds(Convert.ToDouble(args[1], Inv));
                case FunctionOperatorType.AddMonths: return ToDate(args[0]).AddMonths(I(1));
                case FunctionOperatorType.AddYears: return ToDate(args[0]).AddYears(I(1));
                case FunctionOperatorType.DateDiffDay: return (ToDate(args[1]).Date - ToDate(args[0]).Date).Days;
                case FunctionOperatorType.DateDiffMonth: { var a = ToDate(args[0]); var b = ToDate(args[1]); return (b.Year - a.Year) * 12 + b.Month - a.Month; }
                case FunctionOperatorType.DateDiffYear: return ToDate(args[1]).Year - ToDate(args[0]).Year;
                case FunctionOperatorType.DateDiffHour: return (int)(Trunc(ToDate(args[1]), TimeSpan.TicksPerHour) - Trunc(ToDate(args[0]), TimeSpan.TicksPerHour)).TotalHours;
                case FunctionOperatorType.DateDiffMinute: return (int)(Trunc(ToDate(args[1]), TimeSpan.TicksPerMinute) - Trunc(ToDate(args[0]), TimeSpan.TicksPerMinute)).TotalMinutes;
                case FunctionOperatorType.GetDate: return ToDate(args[0]).Date;
                case FunctionOperatorType.GetYear: return ToDate(args[0]).Year;
                case FunctionOperatorType.GetMonth: return ToDate(args[0]).Month;
                case FunctionOperatorType.GetDay: return ToDate(args[0]).Day;
                case FunctionOperatorType.GetDayOfWeek: return (int)ToDate(args[0]).DayOfWeek;
                case FunctionOperatorType.GetDayOfYear: return ToDate(args[0]).DayOfYear;
                case FunctionOperatorType.GetHour: return ToDate(args[0]).Hour;
                case FunctionOperatorType.GetMinute: return ToDate(args[0]).Minute;
                case FunctionOperatorType.GetSecond: return ToDate(args[0]).Second;
                case FunctionOperatorType.IsSameDay: return ToDate(args[0]).Date == ToDate(args[1]).Date;
            }
            throw new NotSupportedException($"Criteria function {fn.OperatorType} is not supported");
        }

        static DateTime Trunc(DateTime d, long ticks) => new DateTime(d.Ticks - d.Ticks % ticks);

        static object ToScalar(object v) => v is string s ? decimal.Parse(s, NumberStyles.Float, Inv) : v is bool b ? (b ? 1 : 0) : Plain(v);
        static decimal ToDecimal(object v) => Convert.ToDecimal(ToScalar(v), Inv);

        // Numbers are truncated toward zero when made integral, as a database cast does.
        static decimal ToNumber(object v)
        {
            var s = ToScalar(v);
            return decimal.Truncate(s is double d ? (decimal)d : s is float fl ? (decimal)fl : Convert.ToDecimal(s, Inv));
        }

        static object Custom(FunctionOperator fn, Frame f)
        {
            var name = Convert.ToString((fn.Operands.FirstOrDefault() as OperandValue)?.Value, Inv);
            if (string.Equals(name, "CurrentUserId", StringComparison.OrdinalIgnoreCase)) return CurrentUserId?.Invoke();
            if (string.Equals(name, "IsNewObject", StringComparison.OrdinalIgnoreCase))
            {
                var obj = fn.Operands.Count > 1 ? Eval(fn.Operands[1], f) : f.Current;
                return obj != null && IsNewObject != null && IsNewObject(obj);
            }
            // Only CurrentUserId and IsNewObject are recognised here, and any other custom name
            // throws. DevExpress instead evaluates any custom function registered through
            // CriteriaOperator.RegisterCustomFunction.
            throw new NotSupportedException($"Unknown criteria function '{name}'");
        }
    }
}
