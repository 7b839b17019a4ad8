/*
 * Declares turning an alert message and optional object id into user-facing text.
 */
using System;
using Garrofen.Business.Interfaces.Models;

namespace Garrofen.Business.Alerts.Parsers
{
    public interface IAlertMessageParser
    {
        String TranslateToUserFiendlyMessage(string alertMessage, int? objectId);
    }
}
