/*
 * Appends reservation placeholders to a reservation-list placeholder and sorts the combined list
 * in place, first by arrival date and then by accommodation name. Dispose passes disposal on to
 * the injected placeholder creator.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Helpers
{
    public class ReserveringlijstPlaceholderHelper : IReserveringlijstPlaceholderHelper, IDisposable
    {
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public ReserveringlijstPlaceholderHelper(ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
        }

        /// <summary>
        /// The cast requires the injected instance to implement IDisposable; otherwise Dispose
        /// throws InvalidCastException.
        /// </summary>
        public void Dispose()
        {
            ((IDisposable)_reserveringPlaceholders).Dispose();
        }

        public ReserveringlijstPlaceholder LoadReserveringlijstPlaceholder( ReserveringlijstPlaceholder baseReserveringlijstPlaceholder, List<ReserveringPlaceholder> reserveringen )
        {
            baseReserveringlijstPlaceholder.AddRange( reserveringen );
            baseReserveringlijstPlaceholder.Sort( delegate ( ReserveringPlaceholder a, ReserveringPlaceholder b )
             {
                 // A null entry compared as the first argument sorts before the other entry, so
                 // null entries end up first.
                 if ( a == null )
                     return -1;
                 if ( b == null )
                     return 1;
                 // Only the calendar date is compared, so arrivals at 10:00 and 15:00 on the same
                 // day tie. The tie is then broken by name, putting "A1" before "B2", with a null
                 // name compared as an empty string.
                 var ret = a.Aankomstdatum.Date.CompareTo( b.Aankomstdatum.Date );
                 if ( ret == 0 )
                     return ( a.Accommodatie ?? string.Empty ).CompareTo( b.Accommodatie ?? string.Empty );
                 return ret;
             } );
            return baseReserveringlijstPlaceholder;
        }
    }
}
