namespace Garrofen.Business.Interfaces.Models
{
    public enum DocumentType
    {
        Document,
        Letter,
        /// <summary>Dutch name of Letter, as 032's GenerateDocumentRequestHandler writes it.</summary>
        Brief = Letter
    }
}
