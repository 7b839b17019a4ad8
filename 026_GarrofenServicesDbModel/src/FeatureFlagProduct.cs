/*
 * Joins a feature flag to a product with an on/off switch; FlagsFor keeps only rows where Enabled
 * is set.
 */
using Garrofen.Data.Interfaces;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Services.DbModel
{
    [Table("FeatureFlagProduct")]
    public class FeatureFlagProduct : IBusinessEntity
    {
        #region Propertiess

        public int ID { get; set; }
        public int FeatureFlagID { get; set; }
        public int ProductID { get; set; }
        public bool Enabled { get; set; }

        #endregion
    }
}
