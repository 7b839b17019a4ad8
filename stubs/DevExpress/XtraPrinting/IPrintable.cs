using System.Collections.Generic;

namespace DevExpress.XtraPrinting
{
    // Something a link can print: it hands over its content as rows of cell texts.
    public interface IPrintable
    {
        IEnumerable<string[]> GetPrintRows();
    }
}
