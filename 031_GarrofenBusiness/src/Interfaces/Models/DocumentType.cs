namespace Garrofen.Business.Interfaces.Models
{
    public enum DocumentType
    {
        Document,
        Letter
    }
}
