// Stand-in for DevExtreme.AspNet.Data (not served here): only the members this project calls.
using System.Linq.Expressions;

namespace DevExtreme.AspNet.Data
{
    internal class BinaryExpressionInfo : IBinaryExpressionInfo
    {
        public Expression DataItemExpression { get; set; }
        public string AccessorText { get; set; }
        public string Operation { get; set; }
        public object Value { get; set; }
    }
}
