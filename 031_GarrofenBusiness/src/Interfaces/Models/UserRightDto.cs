/*
 * Carries one user's Recht entities together with a default value, a display name and an IsV2
 * flag.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Models
{
    public class UserRightDto
    {
        public int UserId { get; set; }
        public IEnumerable<Recht> Rechten { get; set; }
        public bool DefaultValue { get; set; }
        public string FriendlyName { get; set; }
        public bool IsV2 { get; set; }
    }
}
