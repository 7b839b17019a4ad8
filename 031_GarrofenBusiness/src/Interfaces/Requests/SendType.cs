namespace Garrofen.Business.Interfaces.Requests;

public enum SendType
{
    Pdf,
    Excel,
    Csv,
    /// <summary>
    /// The option, cancellation and incomplete-options reports ProvideTaskexecutor sends.
    /// </summary>
    Option,
    CancelReservation,
    IncompleteOptions
}
