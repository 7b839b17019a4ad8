// Stand-in for DevExtreme.AspNet.Data (not served here): only the members this project calls.
using System.Linq.Expressions;

namespace DevExtreme.AspNet.Data
{
    /// <summary>One [field, operation, value] condition of a filter, with the data item parameter it applies to.</summary>
    public interface IBinaryExpressionInfo
    {
        Expression DataItemExpression { get; }
        string AccessorText { get; }
        string Operation { get; }
        object Value { get; }
    }
}
