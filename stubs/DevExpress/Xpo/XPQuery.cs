// Stand-in for the vendor framework (DevExpress XPO): LINQ over the objects of a session.
using System.Collections;
using System.Linq.Expressions;
using System.Reflection;

namespace DevExpress.Xpo;

/// <summary>
/// A query over the objects of one class in a session. The expression is run by LINQ to Objects over the
/// session's objects, with member access made null-safe the way a database join is (a null reference yields
/// null or the default value instead of throwing).
/// </summary>
public sealed class XPQuery<T> : IOrderedQueryable<T> {
    public XPQuery(Session session) : this(session, false) { }

    public XPQuery(Session session, bool inTransaction) {
        Session = session;
        InTransaction = inTransaction;
        Provider = new XPQueryProvider(session, inTransaction);
        Expression = Expression.Constant(this);
    }

    internal XPQuery(XPQueryProvider provider, Expression expression) {
        Session = provider.Session;
        Provider = provider;
        Expression = expression;
    }

    public Session Session { get; }
    public bool InTransaction { get; }
    public Type ElementType => typeof(T);
    public Expression Expression { get; }
    public IQueryProvider Provider { get; }

    internal IEnumerable<T> Source() =>
        Session.GetObjectsCore(Session.GetClassInfo(typeof(T)), null, null, 0, ((XPQueryProvider)Provider).InTransaction).Cast<T>();

    public IEnumerator<T> GetEnumerator() => Provider.Execute<IEnumerable<T>>(Expression).GetEnumerator();
    IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
}

internal sealed class XPQueryProvider : IQueryProvider {
    public XPQueryProvider(Session session, bool inTransaction) { Session = session; InTransaction = inTransaction; }
    public Session Session { get; }
    public bool InTransaction { get; }

    public IQueryable CreateQuery(Expression expression) {
        var elementType = expression.Type.GetInterfaces().Concat([expression.Type])
            .First(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>)).GetGenericArguments()[0];
        return (IQueryable)Activator.CreateInstance(typeof(XPQuery<>).MakeGenericType(elementType),
            BindingFlags.NonPublic | BindingFlags.Instance, null, [this, expression], null);
    }

    public IQueryable<TElement> CreateQuery<TElement>(Expression expression) => new XPQuery<TElement>(this, expression);

    public object Execute(Expression expression) => Compile(expression).DynamicInvoke();

    public TResult Execute<TResult>(Expression expression) => (TResult)Execute(expression);

    static Delegate Compile(Expression expression) {
        var rewritten = new ToObjects().Visit(expression);
        if (rewritten.Type.IsGenericType && rewritten.Type.GetGenericTypeDefinition() == typeof(IQueryable<>))
            rewritten = Expression.Convert(rewritten, typeof(IEnumerable<>).MakeGenericType(rewritten.Type.GetGenericArguments()));
        return Expression.Lambda(rewritten).Compile();
    }

    /// <summary>Puts the session's objects (as an EnumerableQuery) in place of each XPQuery root and makes member access null-safe.</summary>
    sealed class ToObjects : ExpressionVisitor {
        protected override Expression VisitConstant(ConstantExpression node) {
            if (node.Value is IQueryable q && q.GetType().IsGenericType && q.GetType().GetGenericTypeDefinition() == typeof(XPQuery<>)) {
                var source = (IEnumerable)q.GetType().GetMethod(nameof(XPQuery<object>.Source), BindingFlags.NonPublic | BindingFlags.Instance).Invoke(q, null);
                var asQueryable = typeof(Queryable).GetMethods().First(m => m.Name == nameof(Queryable.AsQueryable) && m.IsGenericMethod)
                    .MakeGenericMethod(q.ElementType);
                return Expression.Constant(asQueryable.Invoke(null, [source]), typeof(IQueryable<>).MakeGenericType(q.ElementType));
            }
            return base.VisitConstant(node);
        }

        protected override Expression VisitUnary(UnaryExpression node) =>
            node.NodeType == ExpressionType.Quote ? Expression.Quote(new NullSafe().Visit(node.Operand)) : base.VisitUnary(node);
    }

    /// <summary>a.B where a may be null becomes (a == null ? default : a.B), with value types lifted where the comparison needs it.</summary>
    sealed class NullSafe : ExpressionVisitor {
        protected override Expression VisitMember(MemberExpression node) {
            var inner = Visit(node.Expression);
            if (inner is null || inner.Type.IsValueType || inner is ParameterExpression || inner is ConstantExpression)
                return node.Update(inner);
            var access = node.Update(inner);
            return Expression.Condition(Expression.Equal(inner, Expression.Constant(null, inner.Type)), Expression.Default(access.Type), access);
        }
    }
}
