/*
 * Marks entities with a nullable CreatedOn time, so a row may lack it.
 */
using System;

namespace Garrofen.Data.Interfaces
{
    public interface ICreatedOn
    {
        DateTime? CreatedOn { get; set; }
    }
}
