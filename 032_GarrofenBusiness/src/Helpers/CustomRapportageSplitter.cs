/*
 * Splits a custom report name at each underscore, or returns the whole name as the only part;
 * Dispose does nothing.
 */
using Garrofen.Business.Interfaces.Helpers;
using System;
using System.Linq;

namespace Garrofen.Business.Helpers
{
    public class CustomRapportageSplitter : ICustomRapportageSplitter, IDisposable
    {
        public void Dispose()
        {
        }

        public string[] SplitCustomReportName(string input)
        {
            if (input.Contains("_"))
            {
                return input.Split('_');
            }
            else
            {
                return new[] { input };
            }
        }
    }
}
