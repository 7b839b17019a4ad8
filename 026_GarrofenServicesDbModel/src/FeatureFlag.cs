using Garrofen.Data.Interfaces;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;
using System.Configuration;
using System.Linq;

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

        /// <summary>Server: the id given to FlagsFor is a database (DB.ID).</summary>
        public enum FilterType { Server }

        /// <summary>
        /// The flags that are on for everyone, and those enabled for a product of the database, each with
        /// that product row (null for a flag on for everyone without one); read from the services database
        /// under the connection string named GarrofenServices in the host's configuration.
        /// </summary>
        public static List<(string Name, bool AllEnabled, FeatureFlagProduct fp)> FlagsFor(int id, FilterType filter)
        {
            using (var db = new GarrofenServicesContext("name=GarrofenServices"))
            {
                var products = from fp in db.FeatureFlagProduct join p in db.Product on fp.ProductID equals p.ID
                               where fp.Enabled && p.DatabaseID == id select fp;
                return (from f in db.FeatureFlag join fp in products on f.ID equals fp.FeatureFlagID into fps
                        from fp in fps.DefaultIfEmpty() where f.AllEnabled || fp != null select new { f.Name, f.AllEnabled, fp })
                    .AsEnumerable().Select(x => (x.Name, x.AllEnabled, x.fp)).ToList();
            }
        }

        /// <summary>A setting of a flag (e.g. "apikey" of "gmail-api NAME"): appSetting "flag:key" of the host, null if none.</summary>
        public static string GetValue(string flag, string key) => ConfigurationManager.AppSettings[flag + ":" + key];
    }
}
