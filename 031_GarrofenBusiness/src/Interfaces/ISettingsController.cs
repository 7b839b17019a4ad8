/*
 * Exposes three levels of settings, InstellingBase, Instelling and InstellingenOnline, each in
 * blocking and async form. It also covers print fields, bookkeeping settings by system name,
 * online acceptance terms, a platform-client check and park info by platform key.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Interfaces.Bookkeeping;

namespace Garrofen.Business.Interfaces;

using System.Threading.Tasks;

public interface ISettingsController : IDisposable
{
    InstellingBase GetSettings();
    Instelling GetSettingsExtended();
    InstellingenOnline GetSettingsOnline();
    Task<InstellingBase> GetSettingsAsync();
    Task<Instelling> GetSettingsExtendedAsync();
    Task<InstellingenOnline> GetSettingsOnlineAsync();

    List<PrintField> GetPrintFields();
    Task<BookkeepingSettings> GetBookkeepingSettingsAsync(string bookkeepingSystem);
    Task SaveBookkeepingSettingsAsync(BookkeepingSettings bookkeepingSettings);
    Task<List<OnlineAcceptanceTerms>> GetOnlineAcceptanceTerms();
    bool GarrofenPlatformClient();
    Task<List<ParkInfo>> GetParkInfo(string platformkey);
}
