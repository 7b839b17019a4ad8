using System.Collections.Generic;
using System.Linq;
using DevExpress.Spreadsheet;

namespace DevExpress.SpreadsheetSource
{
    // Opens a spreadsheet file to read its worksheets.
    public static class SpreadsheetSourceFactory
    {
        public static ISpreadsheetSource CreateSource(string fileName)
        {
            var book = new Workbook();
            book.LoadDocument(fileName);
            return new Source(book.Worksheets.Select(w => (IWorksheet)new Sheet(w.Name)).ToList());
        }

        class Sheet : IWorksheet { public Sheet(string name) { Name = name; } public string Name { get; } }
        class Source : ISpreadsheetSource { public Source(IList<IWorksheet> sheets) { Worksheets = sheets; } public IList<IWorksheet> Worksheets { get; } public void Dispose() { } }
    }
}
