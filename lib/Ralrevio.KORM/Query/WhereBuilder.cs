/*
 * Builds SQL condition text recursively from a predicate body: And, Or and Not nest in
 * parentheses, comparisons join two operands, and a bare bool member is compared with true. A
 * member read straight off the lambda parameter becomes its column name; any value not using the
 * parameter is evaluated and added to the shared command as @p0, @p1 and so on; other forms throw
 * NotSupportedException.
 */
using System.Data.Common;
using System.Linq.Expressions;

namespace Ralrevio.KORM.Query;

/// <summary>
/// Turns a predicate into a WHERE condition: members of the item are columns, every other value
/// is evaluated and passed as a command parameter.
/// </summary>
internal class WhereBuilder
{
    private readonly DbCommand _command;

    public WhereBuilder(DbCommand command) => _command = command;

    public string Build(Expression expression)
    {
        switch (expression.NodeType)
        {
            case ExpressionType.AndAlso:
            case ExpressionType.OrElse:
                var logical = (BinaryExpression)expression;
                string op = expression.NodeType == ExpressionType.AndAlso ? "AND" : "OR";
                // Parentheses keep the tree's grouping; x => x.A && (x.B || x.C) with bool members
                // becomes (A = @p0 AND (B = @p1 OR C = @p2)), each parameter being true.
                return $"({Build(logical.Left)} {op} {Build(logical.Right)})";
            case ExpressionType.Not:
                return $"NOT ({Build(((UnaryExpression)expression).Operand)})";
            case ExpressionType.Equal:
            case ExpressionType.NotEqual:
            case ExpressionType.LessThan:
            case ExpressionType.LessThanOrEqual:
            case ExpressionType.GreaterThan:
            case ExpressionType.GreaterThanOrEqual:
                return BuildComparison((BinaryExpression)expression);
        }

        // A bool member used alone, as in x => x.Active, has no comparison node, so it is compared
        // with a true parameter.
        if (expression.Type == typeof(bool) && IsColumn(expression))
        {
            return $"{Operand(expression)} = {AddParameter(true)}";
        }

        throw new NotSupportedException($"Expression '{expression}' is not supported in a query condition.");
    }

    private string BuildComparison(BinaryExpression expression)
    {
        // A side that does not use the item and evaluates to null turns the comparison into IS
        // NULL or IS NOT NULL, because = NULL matches no row in SQL; any other operator with null
        // throws.
        bool leftIsNull = IsNullValue(expression.Left);
        bool rightIsNull = IsNullValue(expression.Right);
        if (leftIsNull || rightIsNull)
        {
            string column = Operand(leftIsNull ? expression.Right : expression.Left);
            return expression.NodeType switch
            {
                ExpressionType.Equal => $"{column} IS NULL",
                ExpressionType.NotEqual => $"{column} IS NOT NULL",
                _ => throw new NotSupportedException($"Expression '{expression}' is not supported in a query condition."),
            };
        }

        // The default arm can only be GreaterThanOrEqual, since Build sends just the six
        // comparison kinds here.
        string op = expression.NodeType switch
        {
            ExpressionType.Equal => "=",
            ExpressionType.NotEqual => "<>",
            ExpressionType.LessThan => "<",
            ExpressionType.LessThanOrEqual => "<=",
            ExpressionType.GreaterThan => ">",
            _ => ">=",
        };
        return $"{Operand(expression.Left)} {op} {Operand(expression.Right)}";
    }

    private string Operand(Expression expression)
    {
        Expression unwrapped = StripConvert(expression);
        // The item may be cast to an interface, as in x => ((ISubResource)x).Id for a generic item.
        if (unwrapped is MemberExpression { Expression: not null } member && StripConvert(member.Expression) is ParameterExpression)
        {
            return member.Member.Name;
        }

        // An expression that uses the item but is not a plain member of it, such as x.Name.Length,
        // cannot be evaluated ahead of the query and is rejected.
        if (DependsOnItem(expression))
        {
            throw new NotSupportedException($"Expression '{expression}' is not supported in a query condition.");
        }

        return AddParameter(Evaluate(expression));
    }

    private string AddParameter(object? value)
    {
        DbParameter parameter = _command.CreateParameter();
        // Names come from the current parameter count, so each new parameter gets the next number
        // from @p0 up; null values are sent as DBNull.
        parameter.ParameterName = "@p" + _command.Parameters.Count;
        parameter.Value = value ?? DBNull.Value;
        _command.Parameters.Add(parameter);
        return parameter.ParameterName;
    }

    private static bool IsColumn(Expression expression)
        => StripConvert(expression) is MemberExpression { Expression: not null } member && StripConvert(member.Expression) is ParameterExpression;

    private static bool IsNullValue(Expression expression)
        => !DependsOnItem(expression) && Evaluate(expression) is null;

    private static Expression StripConvert(Expression expression)
    {
        while (expression is UnaryExpression { NodeType: ExpressionType.Convert or ExpressionType.ConvertChecked } unary)
        {
            expression = unary.Operand;
        }

        return expression;
    }

    /// <summary>
    /// Constants are read directly; anything else, such as a captured local, is compiled into a
    /// parameterless lambda and invoked.
    /// </summary>
    private static object? Evaluate(Expression expression)
        => expression is ConstantExpression constant
            ? constant.Value
            : Expression.Lambda(expression).Compile().DynamicInvoke();

    private static bool DependsOnItem(Expression expression)
    {
        var finder = new ParameterFinder();
        finder.Visit(expression);
        return finder.Found;
    }

    private class ParameterFinder : ExpressionVisitor
    {
        public bool Found { get; private set; }

        protected override Expression VisitParameter(ParameterExpression node)
        {
            Found = true;
            return node;
        }
    }
}
