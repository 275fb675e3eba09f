// Stand-in for the vendor's criteria language: turns a lambda into a criteria tree, or keeps it compiled.
using System.Collections;
using System.Linq.Expressions;
using System.Reflection;
using System.Text;

namespace DevExpress.Data.Filtering
{
    // A lambda too rich for a criteria tree: the evaluator calls the compiled lambda on the object.
    public sealed class LambdaCriteriaOperator : CriteriaOperator
    {
        readonly Func<object, object> compiled;

        public LambdaCriteriaOperator(LambdaExpression lambda)
        {
            Lambda = lambda;
            ElementType = lambda.Parameters[0].Type;
            var o = Expression.Parameter(typeof(object), "o");
            var body = Expression.Invoke(lambda, Expression.Convert(o, ElementType));
            compiled = Expression.Lambda<Func<object, object>>(Expression.Convert(body, typeof(object)), o).Compile();
        }

        public LambdaExpression Lambda { get; }
        public Type ElementType { get; }

        // Null when the object is not of the lambda's type.
        public object Invoke(object target) => ElementType.IsInstanceOfType(target) ? compiled(target) : null;

        internal override void Write(StringBuilder sb) => sb.Append("Lambda(").Append(Lambda).Append(')');
        public override bool Equals(object obj) => ReferenceEquals(this, obj);
        public override int GetHashCode() => Lambda.GetHashCode();
    }

    internal static class LambdaConverter
    {
        public static CriteriaOperator Convert(LambdaExpression lambda)
        {
            try { return new Converter(lambda.Parameters[0]).Visit(lambda.Body); }
            catch (NotSupportedException) { return new LambdaCriteriaOperator(lambda); }
        }

        sealed class Converter
        {
            readonly ParameterExpression parameter;
            public Converter(ParameterExpression parameter) { this.parameter = parameter; }

            static NotSupportedException Unsupported => new();

            public CriteriaOperator Visit(Expression e)
            {
                if (!Uses(e, parameter) && !CallsCurrentUserId(e)) return new OperandValue(Value(e));
                switch (e)
                {
                    case ParameterExpression: return new OperandProperty("This");
                    case MemberExpression m: return Member(m);
                    case UnaryExpression u:
                        switch (u.NodeType)
                        {
                            case ExpressionType.Convert: case ExpressionType.ConvertChecked: case ExpressionType.TypeAs: case ExpressionType.Quote:
                                return Visit(u.Operand);
                            case ExpressionType.Not:
                                return u.Type == typeof(bool) || u.Type == typeof(bool?) ? new NotOperator(Visit(u.Operand)) : new UnaryOperator(UnaryOperatorType.BitwiseNot, Visit(u.Operand));
                            case ExpressionType.Negate: case ExpressionType.NegateChecked:
                                return new UnaryOperator(UnaryOperatorType.Minus, Visit(u.Operand));
                        }
                        throw Unsupported;
                    case BinaryExpression b: return Binary(b);
                    case ConditionalExpression c: return new FunctionOperator(FunctionOperatorType.Iif, Visit(c.Test), Visit(c.IfTrue), Visit(c.IfFalse));
                    case MethodCallExpression call: return Call(call);
                }
                throw Unsupported;
            }

            CriteriaOperator Member(MemberExpression m)
            {
                var inner = m.Expression;
                var declaring = m.Member.DeclaringType;
                if (declaring.IsGenericType && declaring.GetGenericTypeDefinition() == typeof(Nullable<>))
                    return m.Member.Name == "Value" ? Visit(inner) : new NotOperator(new NullOperator(Visit(inner)));
                if (declaring == typeof(DateTime))
                    switch (m.Member.Name)
                    {
                        case "Date": return new FunctionOperator(FunctionOperatorType.GetDate, Visit(inner));
                        case "Year": return new FunctionOperator(FunctionOperatorType.GetYear, Visit(inner));
                        case "Month": return new FunctionOperator(FunctionOperatorType.GetMonth, Visit(inner));
                        case "Day": return new FunctionOperator(FunctionOperatorType.GetDay, Visit(inner));
                    }
                if (declaring == typeof(string) && m.Member.Name == "Length") return new FunctionOperator(FunctionOperatorType.Len, Visit(inner));
                if (Visit(inner) is OperandProperty p)
                    return new OperandProperty(p.PropertyName == "This" ? m.Member.Name : p.PropertyName + "." + m.Member.Name);
                throw Unsupported;
            }

            CriteriaOperator Binary(BinaryExpression b)
            {
                switch (b.NodeType)
                {
                    case ExpressionType.AndAlso: return Group(GroupOperatorType.And, b);
                    case ExpressionType.OrElse: return Group(GroupOperatorType.Or, b);
                    case ExpressionType.And when b.Type == typeof(bool): return Group(GroupOperatorType.And, b);
                    case ExpressionType.Or when b.Type == typeof(bool): return Group(GroupOperatorType.Or, b);
                    case ExpressionType.Coalesce: return new FunctionOperator(FunctionOperatorType.IsNull, Visit(b.Left), Visit(b.Right));
                    case ExpressionType.Equal: case ExpressionType.NotEqual:
                        CriteriaOperator nullTest = IsNullConstant(b.Right) ? new NullOperator(Visit(b.Left))
                            : IsNullConstant(b.Left) ? new NullOperator(Visit(b.Right)) : null;
                        if (nullTest != null) return b.NodeType == ExpressionType.Equal ? nullTest : new NotOperator(nullTest);
                        break;
                }
                BinaryOperatorType type = b.NodeType switch
                {
                    ExpressionType.Equal => BinaryOperatorType.Equal,
                    ExpressionType.NotEqual => BinaryOperatorType.NotEqual,
                    ExpressionType.LessThan => BinaryOperatorType.Less,
                    ExpressionType.LessThanOrEqual => BinaryOperatorType.LessOrEqual,
                    ExpressionType.GreaterThan => BinaryOperatorType.Greater,
                    ExpressionType.GreaterThanOrEqual => BinaryOperatorType.GreaterOrEqual,
                    ExpressionType.Add or ExpressionType.AddChecked => BinaryOperatorType.Plus,
                    ExpressionType.Subtract or ExpressionType.SubtractChecked => BinaryOperatorType.Minus,
                    ExpressionType.Multiply or ExpressionType.MultiplyChecked => BinaryOperatorType.Multiply,
                    ExpressionType.Divide => BinaryOperatorType.Divide,
                    ExpressionType.Modulo => BinaryOperatorType.Modulo,
                    ExpressionType.And => BinaryOperatorType.BitwiseAnd,
                    ExpressionType.Or => BinaryOperatorType.BitwiseOr,
                    ExpressionType.ExclusiveOr => BinaryOperatorType.BitwiseXor,
                    _ => throw Unsupported,
                };
                // An enum compared in a lambda arrives as its number; the constant is turned back into the enum.
                var left = Visit(b.Left); var right = Visit(b.Right);
                if (EnumType(b.Left) is Type le && right is OperandValue { Value: not null and not Enum } rv) right = new OperandValue(Enum.ToObject(le, rv.Value));
                if (EnumType(b.Right) is Type re && left is OperandValue { Value: not null and not Enum } lv) left = new OperandValue(Enum.ToObject(re, lv.Value));
                return new BinaryOperator(left, right, type);
            }

            static Type EnumType(Expression e)
            {
                if (e.NodeType != ExpressionType.Convert) return null;
                var t = ((UnaryExpression)e).Operand.Type;
                t = Nullable.GetUnderlyingType(t) ?? t;
                return t.IsEnum ? t : null;
            }

            // a && b && c gives one group of three.
            CriteriaOperator Group(GroupOperatorType type, BinaryExpression b)
            {
                var operands = new List<CriteriaOperator>();
                foreach (var side in new[] { b.Left, b.Right })
                {
                    var op = Visit(side);
                    if (op is GroupOperator g && g.OperatorType == type) operands.AddRange(g.Operands); else operands.Add(op);
                }
                return new GroupOperator(type, operands);
            }

            CriteriaOperator Call(MethodCallExpression call)
            {
                var method = call.Method;
                var args = call.Arguments;
                // The current user's id is asked for when the criteria is evaluated, not when it is built.
                if (method.Name == "CurrentUserId" && method.IsStatic && args.Count == 0) return new FunctionOperator("CurrentUserId");
                if (method.DeclaringType == typeof(string))
                {
                    if (!method.IsStatic && args.Count == 1 && args[0].Type == typeof(string))
                        switch (method.Name)
                        {
                            case "Contains": return new FunctionOperator(FunctionOperatorType.Contains, Visit(call.Object), Visit(args[0]));
                            case "StartsWith": return new FunctionOperator(FunctionOperatorType.StartsWith, Visit(call.Object), Visit(args[0]));
                            case "EndsWith": return new FunctionOperator(FunctionOperatorType.EndsWith, Visit(call.Object), Visit(args[0]));
                            case "Equals": return new BinaryOperator(Visit(call.Object), Visit(args[0]), BinaryOperatorType.Equal);
                        }
                    if (!method.IsStatic && args.Count == 0)
                        switch (method.Name)
                        {
                            case "ToUpper": case "ToUpperInvariant": return new FunctionOperator(FunctionOperatorType.Upper, Visit(call.Object));
                            case "ToLower": case "ToLowerInvariant": return new FunctionOperator(FunctionOperatorType.Lower, Visit(call.Object));
                            case "Trim": return new FunctionOperator(FunctionOperatorType.Trim, Visit(call.Object));
                        }
                    if (method.IsStatic && method.Name == "IsNullOrEmpty") return new FunctionOperator(FunctionOperatorType.IsNullOrEmpty, Visit(args[0]));
                    if (method.IsStatic && method.Name == "Concat" && args.All(a => a.Type == typeof(string)))
                        return new FunctionOperator(FunctionOperatorType.Concat, args.Select(Visit));
                }
                if (method.Name == "ToString" && args.Count == 0 && !method.IsStatic) return new FunctionOperator(FunctionOperatorType.ToStr, Visit(call.Object));
                if (method.Name == "Equals" && !method.IsStatic && args.Count == 1) return new BinaryOperator(Visit(call.Object), Visit(args[0]), BinaryOperatorType.Equal);
                if (method.DeclaringType == typeof(DateTime) && !method.IsStatic && args.Count == 1)
                    switch (method.Name)
                    {
                        case "AddDays": return new FunctionOperator(FunctionOperatorType.AddDays, Visit(call.Object), Visit(args[0]));
                        case "AddMonths": return new FunctionOperator(FunctionOperatorType.AddMonths, Visit(call.Object), Visit(args[0]));
                        case "AddYears": return new FunctionOperator(FunctionOperatorType.AddYears, Visit(call.Object), Visit(args[0]));
                    }
                // list.Contains(x.Member) with a list known when the lambda is built
                if (method.Name == "Contains")
                {
                    Expression list = method.IsStatic ? (args.Count == 2 ? args[0] : null) : call.Object;
                    Expression item = method.IsStatic ? (args.Count == 2 ? args[1] : null) : (args.Count == 1 ? args[0] : null);
                    if (list != null && item != null && !Uses(list, parameter) && Value(list) is IEnumerable values and not string)
                        return new InOperator(Visit(item), values.Cast<object>().Select(v => (CriteriaOperator)new OperandValue(v)));
                }
                throw Unsupported;
            }

            static bool IsNullConstant(Expression e)
            {
                while (e.NodeType == ExpressionType.Convert) e = ((UnaryExpression)e).Operand;
                return e is ConstantExpression { Value: null };
            }

            // The value of a part that does not depend on the lambda's parameter (a constant or captured variable).
            static object Value(Expression e)
            {
                if (e is ConstantExpression c) return c.Value;
                if (e is MemberExpression m && (m.Expression == null || m.Expression is ConstantExpression))
                {
                    var owner = (m.Expression as ConstantExpression)?.Value;
                    if (m.Member is FieldInfo f) return f.GetValue(owner);
                    if (m.Member is PropertyInfo p) return p.GetValue(owner, null);
                }
                return Expression.Lambda<Func<object>>(Expression.Convert(e, typeof(object))).Compile()();
            }

            static bool Uses(Expression e, ParameterExpression p) => new Finder(x => x == p).Find(e);
            static bool CallsCurrentUserId(Expression e) => new Finder(x => x is MethodCallExpression mc && mc.Method.Name == "CurrentUserId" && mc.Method.IsStatic).Find(e);
        }

        sealed class Finder : ExpressionVisitor
        {
            readonly Func<Expression, bool> match;
            bool found;
            public Finder(Func<Expression, bool> match) { this.match = match; }
            public bool Find(Expression e) { Visit(e); return found; }
            public override Expression Visit(Expression node)
            {
                if (found || node == null) return node;
                if (match(node)) { found = true; return node; }
                return base.Visit(node);
            }
        }
    }
}
