using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    /// <summary>
    /// Carries no fields; it only fixes List&lt;TaakDefinitie&gt; as the result type.
    /// </summary>
    public class GetAllTaakDefenitiesRequest : IRespondWith<List<TaakDefinitie>>
    {
    }
}
