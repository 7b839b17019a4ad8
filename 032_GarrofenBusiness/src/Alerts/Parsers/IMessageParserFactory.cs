/*
 * Declares choosing an alert message parser for a given alert type.
 */
using Garrofen.Business.Interfaces.Models;

namespace Garrofen.Business.Alerts.Parsers
{
    public interface IMessageParserFactory
    {
        IAlertMessageParser Create(AlertType type);
    }
}
