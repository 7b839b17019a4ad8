namespace Garrofen.Business.Interfaces.Models
{
    public enum DocumentGenerateType
    {
        Print,
        Preview
    }
}
