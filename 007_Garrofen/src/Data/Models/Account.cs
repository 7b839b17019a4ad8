/*
 * An account and the parks linked to it; the constructor starts Park empty, so adding a park needs
 * no null check.
 */
using Garrofen.Data.Interfaces;
using System.Collections.Generic;


namespace Garrofen.Data.Models
{
    public class Account : IBusinessEntity
    {
        public int ID { get; set; }
        public string Name { get; set; }
        public string Email { get; set; }

        public virtual List<Park> Park { get; set; }

        public Account()
        {
            Park = new List<Park>();
        }
    }
}
