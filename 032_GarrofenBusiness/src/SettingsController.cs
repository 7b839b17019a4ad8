/*
 * A thin settings facade: each method wraps its arguments in a request object and hands it to the
 * injected dispatcher, returning whatever the dispatcher produces. Most reads exist in both a
 * blocking form and a Task-returning form that send the same request type. The controller owns the
 * dispatcher and disposes it with itself.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Bookkeeping;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Interfaces.Bookkeeping;
using Garrofen.Messaging.Interfaces;


namespace Garrofen.Business
{
    public class SettingsController : BusinessController, ISettingsController
    {
      private readonly IDispatcher _dispatcher;
      /// <summary>
      /// The dispatcher is taken as given, with no null check; Dispose tolerates a null one.
      /// </summary>
      public SettingsController(IDispatcher dispatcher)
      {
        _dispatcher = dispatcher;
      }
      public bool GarrofenPlatformClient()
      {
        // The answer is whatever boolean the dispatcher returns for this request; nothing is
        // cached.
        return _dispatcher.DispatchWithResult<bool>(new IsGarrofenPlatformClientRequest());
      }
      
      #region IDisposable Members
      public override void Dispose()
      {
        // The null-conditional call lets Dispose run even if construction received no dispatcher.
        _dispatcher?.Dispose();
      }
      
      #endregion

      /// <summary>
      /// The system name is passed through unchanged as the request's BookkeepingSystem.
      /// </summary>
      public Task<BookkeepingSettings> GetBookkeepingSettingsAsync(string bookkeepingSystem)
      {
        return _dispatcher.DispatchWithResultAsync<BookkeepingSettings>(new GetBookkeepingSettingsRequest()
        {
          BookkeepingSystem = bookkeepingSystem
        });
      }

      /// <summary>
      /// No result is returned; the Task only signals completion of the dispatched save.
      /// </summary>
      public Task SaveBookkeepingSettingsAsync(BookkeepingSettings bookkeepingSettings)
      {
        return _dispatcher.DispatchAsync(new SaveBookkeepingSettingsRequest()
        {
          BookkeepingSettings = bookkeepingSettings
        });
      }

      public Task<List<OnlineAcceptanceTerms>> GetOnlineAcceptanceTerms()
      {
        return _dispatcher.DispatchWithResultAsync<List<OnlineAcceptanceTerms>>(new GetOnlineAcceptanceTermsRequest());
      }
      
      public List<PrintField> GetPrintFields()
      {
        return _dispatcher.DispatchWithResult<List<PrintField>>(new GetPrintFields());
      }

      /// <summary>
      /// Three tiers of settings, each returned as a different type from its own request:
      /// InstellingBase, Instelling and InstellingenOnline.
      /// </summary>
      public InstellingBase GetSettings()
      {
        return _dispatcher.DispatchWithResult<InstellingBase>(new GetSettingsRequest());
      }

      public Instelling GetSettingsExtended()
      {
        return _dispatcher.DispatchWithResult<Instelling>(new GetSettingsExtendedRequest());
      }

      public InstellingenOnline GetSettingsOnline()
      {
        return _dispatcher.DispatchWithResult<InstellingenOnline>(new GetSettingsOnlineRequest());
      }

      /// <summary>
      /// Sends the same GetSettingsRequest as GetSettings, but through the async dispatch path.
      /// </summary>
      public Task<InstellingBase> GetSettingsAsync()
      {
        return _dispatcher.DispatchWithResultAsync<InstellingBase>(new GetSettingsRequest());
      }

      public Task<Instelling> GetSettingsExtendedAsync()
      {
        return _dispatcher.DispatchWithResultAsync<Instelling>(new GetSettingsExtendedRequest());
      }
      
      public Task<InstellingenOnline> GetSettingsOnlineAsync()
      {
        return _dispatcher.DispatchWithResultAsync<InstellingenOnline>(new GetSettingsOnlineRequest());
      } 
      
      /// <summary>
      /// Explicit interface implementation: callable only through an ISettingsController reference,
      /// not on a SettingsController variable.
      /// </summary>
      Task<List<ParkInfo>> ISettingsController.GetParkInfo(string platformkey)
      {
        return _dispatcher.DispatchWithResultAsync<List<ParkInfo>>(new GetParkInfoRequest(platformkey));
      } 
    }
}
