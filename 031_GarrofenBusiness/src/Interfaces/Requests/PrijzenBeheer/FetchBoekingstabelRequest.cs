/*
 * Asks for Boekingstabel rows starting at From and covering NumberOfDays days, for example 7 for
 * one week.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Requests.PrijzenBeheer
{
    public class FetchBoekingstabelRequest : IRespondWith<List<Boekingstabel>>
    {
        public DateTime From { get; set; }
        public int NumberOfDays { get; set; }
    }
}
