/*
 * Splits one custom report name string into a string array; disposable.
 */
using System;

namespace Garrofen.Business.Interfaces.Helpers;

public interface ICustomRapportageSplitter : IDisposable
{
    string[] SplitCustomReportName(string input);
}
