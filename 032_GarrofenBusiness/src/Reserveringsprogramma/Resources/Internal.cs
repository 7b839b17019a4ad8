namespace Garrofen.Business.Reserveringsprogramma.Resources
{
    /// <summary>
    /// Internal (not translated) texts for the log, as SendPasswordChangeHandler names them.
    /// </summary>
    public static class Internal
    {
        public const string ExceptionWhenProcessingTransaction = "Exception when processing transaction";
    }
}
