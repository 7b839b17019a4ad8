using System;
using System.Collections.Generic;

namespace DevExpress.SpreadsheetSource
{
    public interface ISpreadsheetSource : IDisposable
    {
        IList<IWorksheet> Worksheets { get; }
    }
}
