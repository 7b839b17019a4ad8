namespace Garrofen.Business.Interfaces.Requests;

public enum SendType
{
    Pdf,
    Excel,
    Csv
}
