// Stand-in for the vendor's criteria language: the operator tree, its text form and the static builders.
using System.Collections;
using System.Globalization;
using System.Linq.Expressions;
using System.Text;

namespace DevExpress.Data.Filtering
{
    /// <summary>
    /// Criteria are a tree of operator objects, built directly, through the And, Or and negation
    /// helpers, or returned by Parse and FromLambda, and each node writes its own text through
    /// Write into one shared StringBuilder. ToString, Equals and GetHashCode all go through that
    /// text, so two trees built differently but written alike count as equal. WriteOperand wraps
    /// group, binary, In, Between, Not and Is Null operands in parentheses, so an equality on the
    /// left of another writes as ([A] = 1) = True, while a group wraps only the groups nested in
    /// it.
    /// </summary>
    public abstract class CriteriaOperator
    {
        public static CriteriaOperator Parse(string criteria, params object[] parameters)
            => new CriteriaParser(criteria, parameters).ParseAll();

        public static CriteriaOperator FromLambda<T>(Expression<Func<T, bool>> lambda) => LambdaConverter.Convert(lambda);

        public static CriteriaOperator FromLambda<T, TResult>(Expression<Func<T, TResult>> lambda) => LambdaConverter.Convert(lambda);

        // Null operands are skipped; one left is returned as it is, none gives null.
        public static CriteriaOperator And(params CriteriaOperator[] operands) => Combine(GroupOperatorType.And, operands);
        public static CriteriaOperator And(IEnumerable<CriteriaOperator> operands) => Combine(GroupOperatorType.And, operands);
        public static CriteriaOperator Or(params CriteriaOperator[] operands) => Combine(GroupOperatorType.Or, operands);
        public static CriteriaOperator Or(IEnumerable<CriteriaOperator> operands) => Combine(GroupOperatorType.Or, operands);

        static CriteriaOperator Combine(GroupOperatorType type, IEnumerable<CriteriaOperator> operands)
        {
            var list = (operands ?? Enumerable.Empty<CriteriaOperator>()).Where(o => !ReferenceEquals(o, null)).ToList();
            if (list.Count == 0) return null;
            return list.Count == 1 ? list[0] : new GroupOperator(type, list);
        }

        public static CriteriaOperator operator &(CriteriaOperator left, CriteriaOperator right) => And(left, right);
        public static CriteriaOperator operator |(CriteriaOperator left, CriteriaOperator right) => Or(left, right);
        public static CriteriaOperator operator !(CriteriaOperator operand) => ReferenceEquals(operand, null) ? null : new NotOperator(operand);

        public static string ToString(CriteriaOperator criteria) => ReferenceEquals(criteria, null) ? string.Empty : criteria.ToString();

        public override string ToString()
        {
            var sb = new StringBuilder();
            Write(sb);
            return sb.ToString();
        }

        internal abstract void Write(StringBuilder sb);

        // Two trees are equal when their text is equal.
        public override bool Equals(object obj) => obj is CriteriaOperator other && other.ToString() == ToString();
        public override int GetHashCode() => ToString().GetHashCode();

        // Writes an operand, in parentheses where it binds looser than an operand of a comparison or arithmetic.
        internal static void WriteOperand(StringBuilder sb, CriteriaOperator op)
        {
            if (ReferenceEquals(op, null)) { sb.Append("null"); return; }
            bool wrap = op is GroupOperator || op is BinaryOperator || op is InOperator || op is BetweenOperator
                || (op is UnaryOperator u && u.OperatorType != UnaryOperatorType.Minus && u.OperatorType != UnaryOperatorType.Plus && u.OperatorType != UnaryOperatorType.BitwiseNot);
            if (wrap) sb.Append('(');
            op.Write(sb);
            if (wrap) sb.Append(')');
        }

        internal static void WriteList(StringBuilder sb, IEnumerable<CriteriaOperator> ops)
        {
            bool first = true;
            foreach (var op in ops)
            {
                if (!first) sb.Append(", ");
                first = false;
                if (ReferenceEquals(op, null)) sb.Append("null"); else op.Write(sb);
            }
        }
    }

    public class CriteriaOperatorCollection : List<CriteriaOperator>
    {
        public CriteriaOperatorCollection() { }
        public CriteriaOperatorCollection(IEnumerable<CriteriaOperator> items) : base(items ?? Enumerable.Empty<CriteriaOperator>()) { }
    }

    public class OperandProperty : CriteriaOperator
    {
        public OperandProperty() { }
        public OperandProperty(string propertyName) { PropertyName = propertyName; }
        public string PropertyName { get; set; }
        internal override void Write(StringBuilder sb) => sb.Append('[').Append(PropertyName).Append(']');
    }

    public class OperandValue : CriteriaOperator
    {
        public OperandValue() { }
        public OperandValue(object value) { Value = value; }
        public virtual object Value { get; set; }
        internal override void Write(StringBuilder sb) => WriteValue(sb, Value);

        internal static void WriteValue(StringBuilder sb, object value)
        {
            var inv = CultureInfo.InvariantCulture;
            switch (value)
            {
                case null: sb.Append("null"); break;
                case string s: sb.Append('\'').Append(s.Replace("'", "''")).Append('\''); break;
                case char c: sb.Append('\'').Append(c == '\'' ? "''" : c.ToString()).Append('\''); break;
                case bool b: sb.Append(b ? "True" : "False"); break;
                case Enum e: sb.Append("##Enum#").Append(e.GetType().FullName).Append(',').Append(e.ToString()).Append('#'); break;
                case DateTime d: sb.Append('#').Append(d.ToString(d.TimeOfDay == TimeSpan.Zero ? "yyyy-MM-dd" : "yyyy-MM-dd HH:mm:ss.FFFFFFF", inv)).Append('#'); break;
                case Guid g: sb.Append('{').Append(g.ToString("D")).Append('}'); break;
                case decimal m: sb.Append(m.ToString(inv)).Append('m'); break;
                case double d: sb.Append(d.ToString("R", inv)); if (!d.ToString("R", inv).Any(ch => ch == '.' || ch == 'E' || ch == 'e')) sb.Append(".0"); break;
                case float f: sb.Append(f.ToString("R", inv)).Append('f'); break;
                case long l: sb.Append(l.ToString(inv)).Append('L'); break;
                case int or short or byte or sbyte or ushort: sb.Append(Convert.ToString(value, inv)); break;
                case uint or ulong: sb.Append(Convert.ToString(value, inv)).Append('L'); break;
                case TimeSpan t: sb.Append('\'').Append(t.ToString("c", inv)).Append('\''); break;
                // An object (a persistent object, a list) has no text form; it stays a parameter.
                default: sb.Append('?'); break;
            }
        }
    }

    public class ConstantValue : OperandValue
    {
        public ConstantValue() { }
        public ConstantValue(object value) : base(value) { }
    }

    public enum BinaryOperatorType
    {
        Equal, NotEqual, Greater, Less, LessOrEqual, GreaterOrEqual,
        BitwiseAnd, BitwiseOr, BitwiseXor, Divide, Modulo, Multiply, Plus, Minus
    }

    public class BinaryOperator : CriteriaOperator
    {
        public BinaryOperator() { }
        public BinaryOperator(CriteriaOperator leftOperand, CriteriaOperator rightOperand, BinaryOperatorType type)
        {
            LeftOperand = leftOperand; RightOperand = rightOperand; OperatorType = type;
        }
        public BinaryOperator(string propertyName, object value, BinaryOperatorType type = BinaryOperatorType.Equal)
            : this(new OperandProperty(propertyName), new OperandValue(value), type) { }

        public CriteriaOperator LeftOperand { get; set; }
        public CriteriaOperator RightOperand { get; set; }
        public BinaryOperatorType OperatorType { get; set; }

        internal static string Symbol(BinaryOperatorType type) => type switch
        {
            BinaryOperatorType.Equal => "=", BinaryOperatorType.NotEqual => "<>",
            BinaryOperatorType.Greater => ">", BinaryOperatorType.Less => "<",
            BinaryOperatorType.LessOrEqual => "<=", BinaryOperatorType.GreaterOrEqual => ">=",
            BinaryOperatorType.BitwiseAnd => "&", BinaryOperatorType.BitwiseOr => "|", BinaryOperatorType.BitwiseXor => "^",
            BinaryOperatorType.Divide => "/", BinaryOperatorType.Modulo => "%", BinaryOperatorType.Multiply => "*",
            BinaryOperatorType.Plus => "+", _ => "-",
        };

        internal override void Write(StringBuilder sb)
        {
            WriteOperand(sb, LeftOperand);
            sb.Append(' ').Append(Symbol(OperatorType)).Append(' ');
            WriteOperand(sb, RightOperand);
        }
    }

    public enum GroupOperatorType { And, Or }

    public class GroupOperator : CriteriaOperator
    {
        public GroupOperator() : this(GroupOperatorType.And) { }
        public GroupOperator(params CriteriaOperator[] operands) : this(GroupOperatorType.And, operands) { }
        public GroupOperator(GroupOperatorType type, params CriteriaOperator[] operands) : this(type, (IEnumerable<CriteriaOperator>)operands) { }
        public GroupOperator(GroupOperatorType type, IEnumerable<CriteriaOperator> operands)
        {
            OperatorType = type;
            Operands = new CriteriaOperatorCollection(operands);
        }

        public GroupOperatorType OperatorType { get; set; }
        public CriteriaOperatorCollection Operands { get; }

        internal override void Write(StringBuilder sb)
        {
            var ops = Operands.Where(o => !ReferenceEquals(o, null)).ToList();
            if (ops.Count == 0) { sb.Append(OperatorType == GroupOperatorType.And ? "True" : "False"); return; }
            for (int i = 0; i < ops.Count; i++)
            {
                if (i > 0) sb.Append(OperatorType == GroupOperatorType.And ? " And " : " Or ");
                bool wrap = ops[i] is GroupOperator;
                if (wrap) sb.Append('(');
                ops[i].Write(sb);
                if (wrap) sb.Append(')');
            }
        }
    }

    public enum UnaryOperatorType { BitwiseNot, Plus, Minus, Not, IsNull }

    public class UnaryOperator : CriteriaOperator
    {
        public UnaryOperator() { }
        public UnaryOperator(UnaryOperatorType operatorType, CriteriaOperator operand) { OperatorType = operatorType; Operand = operand; }
        public UnaryOperator(UnaryOperatorType operatorType, string propertyName) : this(operatorType, new OperandProperty(propertyName)) { }

        public CriteriaOperator Operand { get; set; }
        public UnaryOperatorType OperatorType { get; set; }

        internal override void Write(StringBuilder sb)
        {
            switch (OperatorType)
            {
                case UnaryOperatorType.IsNull: WriteOperand(sb, Operand); sb.Append(" Is Null"); return;
                case UnaryOperatorType.Not:
                    if (Operand is UnaryOperator { OperatorType: UnaryOperatorType.IsNull } n) { WriteOperand(sb, n.Operand); sb.Append(" Is Not Null"); return; }
                    sb.Append("Not ("); Operand?.Write(sb); sb.Append(')'); return;
                default:
                    sb.Append(OperatorType == UnaryOperatorType.Minus ? "-" : OperatorType == UnaryOperatorType.Plus ? "+" : "~");
                    sb.Append('('); Operand?.Write(sb); sb.Append(')'); return;
            }
        }
    }

    public class NotOperator : UnaryOperator
    {
        public NotOperator() : base(UnaryOperatorType.Not, (CriteriaOperator)null) { }
        public NotOperator(CriteriaOperator operand) : base(UnaryOperatorType.Not, operand) { }
    }

    public class NullOperator : UnaryOperator
    {
        public NullOperator() : base(UnaryOperatorType.IsNull, (CriteriaOperator)null) { }
        public NullOperator(CriteriaOperator operand) : base(UnaryOperatorType.IsNull, operand) { }
        public NullOperator(string propertyName) : base(UnaryOperatorType.IsNull, propertyName) { }
    }

    public class InOperator : CriteriaOperator
    {
        public InOperator() { Operands = new CriteriaOperatorCollection(); }
        public InOperator(CriteriaOperator leftOperand, IEnumerable<CriteriaOperator> operands)
        {
            LeftOperand = leftOperand; Operands = new CriteriaOperatorCollection(operands);
        }
        public InOperator(CriteriaOperator leftOperand, params CriteriaOperator[] operands) : this(leftOperand, (IEnumerable<CriteriaOperator>)operands) { }
        public InOperator(string propertyName, IEnumerable values)
            : this(new OperandProperty(propertyName), values.Cast<object>().Select(v => v as CriteriaOperator ?? new OperandValue(v))) { }

        public CriteriaOperator LeftOperand { get; set; }
        public CriteriaOperatorCollection Operands { get; }

        internal override void Write(StringBuilder sb)
        {
            WriteOperand(sb, LeftOperand);
            sb.Append(" In (");
            WriteList(sb, Operands);
            sb.Append(')');
        }
    }

    public class BetweenOperator : CriteriaOperator
    {
        public BetweenOperator() { }
        public BetweenOperator(CriteriaOperator testExpression, CriteriaOperator beginExpression, CriteriaOperator endExpression)
        {
            TestExpression = testExpression; BeginExpression = beginExpression; EndExpression = endExpression;
        }
        public BetweenOperator(string propertyName, object begin, object end)
            : this(new OperandProperty(propertyName), new OperandValue(begin), new OperandValue(end)) { }

        public CriteriaOperator TestExpression { get; set; }
        public CriteriaOperator BeginExpression { get; set; }
        public CriteriaOperator EndExpression { get; set; }

        internal override void Write(StringBuilder sb)
        {
            WriteOperand(sb, TestExpression);
            sb.Append(" Between (");
            WriteList(sb, new[] { BeginExpression, EndExpression });
            sb.Append(')');
        }
    }

    public enum FunctionOperatorType
    {
        None, Custom, Iif, IsNull, IsNullOrEmpty,
        Trim, Len, Substring, Upper, Lower, Concat, Contains, StartsWith, EndsWith, Replace, CharIndex, PadLeft, PadRight,
        ToStr, ToInt, ToLong, ToDecimal, ToDouble, ToFloat, Round, Abs, Floor, Ceiling,
        LocalDateTimeToday, LocalDateTimeNow, LocalDateTimeTomorrow, LocalDateTimeYesterday, Now, Today, UtcNow,
        AddDays, AddMonths, AddYears, AddHours, AddMinutes, AddSeconds,
        DateDiffDay, DateDiffMonth, DateDiffYear, DateDiffHour, DateDiffMinute,
        GetDate, GetYear, GetMonth, GetDay, GetDayOfWeek, GetDayOfYear, GetHour, GetMinute, GetSecond, IsSameDay,
    }

    public class FunctionOperator : CriteriaOperator
    {
        public FunctionOperator() { Operands = new CriteriaOperatorCollection(); }
        public FunctionOperator(FunctionOperatorType type, IEnumerable<CriteriaOperator> operands)
        {
            OperatorType = type; Operands = new CriteriaOperatorCollection(operands);
        }
        public FunctionOperator(FunctionOperatorType type, params CriteriaOperator[] operands) : this(type, (IEnumerable<CriteriaOperator>)operands) { }
        // A custom function: its name is the first operand.
        public FunctionOperator(string customFunctionName, params CriteriaOperator[] operands)
            : this(FunctionOperatorType.Custom, new CriteriaOperator[] { new OperandValue(customFunctionName) }.Concat(operands)) { }

        public FunctionOperatorType OperatorType { get; set; }
        public CriteriaOperatorCollection Operands { get; }

        internal override void Write(StringBuilder sb)
        {
            if (OperatorType == FunctionOperatorType.Custom)
            {
                sb.Append((Operands.FirstOrDefault() as OperandValue)?.Value).Append('(');
                WriteList(sb, Operands.Skip(1));
            }
            else
            {
                sb.Append(OperatorType).Append('(');
                WriteList(sb, Operands);
            }
            sb.Append(')');
        }
    }

    public enum Aggregate { Exists, Count, Max, Min, Avg, Sum, Single }

    // An aggregate over a collection property with an element condition; with no collection
    // property it is a top-level aggregate over the objects it is evaluated on.
    public class AggregateOperand : CriteriaOperator
    {
        public AggregateOperand() { }
        public AggregateOperand(OperandProperty collectionProperty, CriteriaOperator aggregatedExpression, Aggregate type, CriteriaOperator condition)
        {
            CollectionProperty = collectionProperty; AggregatedExpression = aggregatedExpression; AggregateType = type; Condition = condition;
        }
        public AggregateOperand(string collectionProperty, Aggregate type, CriteriaOperator condition = null)
            : this(new OperandProperty(collectionProperty), null, type, condition) { }
        public AggregateOperand(string collectionProperty, CriteriaOperator aggregatedExpression, Aggregate type, CriteriaOperator condition)
            : this(new OperandProperty(collectionProperty), aggregatedExpression, type, condition) { }

        public OperandProperty CollectionProperty { get; set; }
        public CriteriaOperator AggregatedExpression { get; set; }
        public Aggregate AggregateType { get; set; }
        public CriteriaOperator Condition { get; set; }
        public bool IsTopLevel => ReferenceEquals(CollectionProperty, null) || string.IsNullOrEmpty(CollectionProperty.PropertyName);

        internal override void Write(StringBuilder sb)
        {
            if (!IsTopLevel)
            {
                CollectionProperty.Write(sb);
                sb.Append('[');
                Condition?.Write(sb);
                sb.Append(']');
                if (AggregateType == Aggregate.Exists && ReferenceEquals(AggregatedExpression, null)) return;
                sb.Append('.');
            }
            sb.Append(AggregateType).Append('(');
            AggregatedExpression?.Write(sb);
            sb.Append(')');
        }
    }
}
