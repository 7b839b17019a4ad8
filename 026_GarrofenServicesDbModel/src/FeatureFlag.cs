using Garrofen.Data.Interfaces;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Services.DbModel
{
    /// <summary>
    /// AllEnabled turns the flag on for every product regardless of per-product rows.
    /// </summary>
    [Table("FeatureFlag")]
    public class FeatureFlag : IBusinessEntity
    {
        #region Properties

        public int ID { get; set; }
        public string Name { get; set; }
        public bool AllEnabled { get; set; }

        #endregion
    }
}
