// Stand-in for DevExtreme.AspNet.Data (not served here): only the members this project calls.
using System;
using System.Collections.Generic;
using System.Linq.Expressions;

namespace DevExtreme.AspNet.Data.Helpers
{
    public static class CustomFilterCompilers
    {
        internal static readonly List<Func<IBinaryExpressionInfo, Expression>> Binary = new List<Func<IBinaryExpressionInfo, Expression>>();

        /// <summary>A compiler asked first for every condition; a null answer leaves the condition to the built-in rules.</summary>
        public static void RegisterBinaryExpressionCompiler(Func<IBinaryExpressionInfo, Expression> compilerFunc)
        {
            lock (Binary) Binary.Add(compilerFunc);
        }
    }
}
