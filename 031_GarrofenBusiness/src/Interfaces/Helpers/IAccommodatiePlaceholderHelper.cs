/*
 * Builds an AccommodatiePlaceholder from a base placeholder and an Accommodatie, taking a land
 * value, an account name and the rich-edit and Klant placeholder helpers it may use; disposable.
 */
using System;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IAccommodatiePlaceholderHelper : IDisposable
{
    AccommodatiePlaceholder LoadAccommodatie(AccommodatiePlaceholder baseAccommodatiePlaceHolder,
        Accommodatie accomodatieToApply, int land, IRichEditDocumentServerHelper richEditDocumentServer, IKlantPlaceholderHelper klantPlaceholderHelper, string accountName);
}
