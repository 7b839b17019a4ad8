using System;
using System.IO;

namespace DevExpress.Spreadsheet
{
    public interface IWorkbook : IDisposable
    {
        WorksheetCollection Worksheets { get; }
        void CreateNewDocument();
        void LoadDocument(byte[] bytes);
        void LoadDocument(byte[] bytes, DocumentFormat format);
        void LoadDocument(Stream stream, DocumentFormat format);
        void LoadDocument(string fileName);
        void SaveDocument(Stream stream, DocumentFormat format);
        void SaveDocument(string fileName, DocumentFormat format);
        byte[] SaveDocument(DocumentFormat format);
    }
}
