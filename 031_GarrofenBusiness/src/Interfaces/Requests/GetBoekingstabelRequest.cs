/*
 * Holds Aankomst, Vertrek and an int Id for a List<Boekingstabel> request.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetBoekingstabelRequest : IRespondWith<List<Boekingstabel>>
    {
        /// <summary>
        /// The only constructor needs all three values; the public setters still allow changes
        /// afterwards.
        /// </summary>
        public GetBoekingstabelRequest(DateTime aankomst, DateTime vertrek, int id)
        {
            this.Aankomst = aankomst;
            this.Vertrek = vertrek;
            this.Id = id;
        }

        public DateTime Aankomst { get; set; }
        public DateTime Vertrek { get; set; }
        public int Id { get; set; }
    };
}
