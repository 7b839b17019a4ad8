namespace Garrofen.Business.Interfaces.Models
{
    public enum DocumentGenerateType
    {
        Print,
        Preview,
        /// <summary>Made by a user's own request (a printed document): Print, as 032's GenerateDocumentRequestHandler names it.</summary>
        ManualGenerate = Print,
        /// <summary>Made only to be attached to an e-mail, not kept with the reservation.</summary>
        NotStored = 2
    }
}
