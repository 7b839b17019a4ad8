/*
 * Another single-field Emailhcontrol command with no declared result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class ConfirmcodesRecievedRequest : IRequest
    {
        public string Emailhcontrol { get; set; }
    }
}
