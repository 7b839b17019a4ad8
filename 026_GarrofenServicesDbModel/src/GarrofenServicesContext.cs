/*
 * The Entity Framework 6 context for the services database. It exposes one set per mapped table
 * and declares the relationships between them in OnModelCreating. Each connection it opens first
 * runs SET ARITHABORT ON before any query. Callers create one per unit of work, as FlagsFor does
 * inside a using block.
 */
using System.ComponentModel.DataAnnotations.Schema;
using System.Data;
using System.Data.Common;
using System.Data.Entity;
using System.Data.Entity.ModelConfiguration.Conventions;

namespace Garrofen.Services.DbModel
{
    using System.Data.Entity;
    
    public partial class GarrofenServicesContext : DbContext
    {
        /// <summary>
        /// Accepts either a full connection string or the "name=..." form, which Entity Framework
        /// looks up in the host's configuration.
        /// </summary>
        public GarrofenServicesContext(string connectionString) : base(connectionString)
        {
            // A null initializer stops Entity Framework from creating the database or checking it
            // against the model. The schema must already exist. The setting applies to the whole
            // context type, so repeating it on each construction changes nothing.
            Database.SetInitializer<GarrofenServicesContext>(null);

            // Subscribed per instance, so each context's connection runs the session setup every
            // time it opens.
            Database.Connection.StateChange += OnStateChange;
        }

        /// <summary>
        /// Collects only non-public instance properties declared on the entity's own class, not
        /// inherited ones, and excludes each from the mapping.
        /// </summary>
        private void IgnorePrivateProperties(System.Data.Entity.ModelConfiguration.Configuration.ConventionTypeConfiguration c )
        {
            var privateProps = c.ClrType.GetProperties(System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.DeclaredOnly);
            foreach (var f in privateProps)
                c.Ignore(f);
        }

        /// <summary>
        /// Event om database te configureren
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="args"></param>
        protected static void OnStateChange(object sender, StateChangeEventArgs args)
        {
            // Only the Closed to Open step runs the command. Entity Framework may open and close
            // the connection once per operation, so this can run several times in one context's
            // life.
            if (args.OriginalState == ConnectionState.Closed && args.CurrentState == ConnectionState.Open)
            {
                     DbConnection connection = (DbConnection)sender;
                     using (DbCommand cmd = connection.CreateCommand())
                     {
                         cmd.CommandType = CommandType.Text;
                         cmd.CommandText = "SET ARITHABORT ON;";
                         // If this command fails, the exception reaches the code that opened the
                         // connection, so the query never runs.
                         cmd.ExecuteNonQuery();
                     }
            }
        }

        public virtual DbSet<Account> Account { get; set; }
        public virtual DbSet<DB> DB { get; set; }
        public virtual DbSet<Product> Product { get; set; }
        public virtual DbSet<UserDatabase> UserDatabase { get; set; }
        public virtual DbSet<UserIdentity> UserIdentity { get; set; }
        public virtual DbSet<FeatureFlag> FeatureFlag { get; set; }
        public virtual DbSet<FeatureFlagProduct> FeatureFlagProduct { get; set; }

        public virtual DbSet<DatabaseAccessReason> DatabaseAccessReason { get; set; }

        /// <summary>
        /// Turning off cascade delete on every relationship means the database rejects deleting a
        /// parent row that still has children. Children must be removed or moved first.
        /// </summary>
        protected override void OnModelCreating(DbModelBuilder modelBuilder)
        {
            modelBuilder.Entity<Account>().HasMany(e => e.Product).WithRequired(e => e.Account).WillCascadeOnDelete(false);
            modelBuilder.Entity<Account>().HasMany(e => e.UserIdentity).WithRequired(e => e.Account).WillCascadeOnDelete(false);
            // The key is named explicitly because DatabaseID does not match the key name the
            // convention derives from the DB navigation.
            modelBuilder.Entity<DB>().HasMany(e => e.UserDatabase).WithRequired(e => e.DB).HasForeignKey(x => x.DatabaseID).WillCascadeOnDelete(false);
            modelBuilder.Entity<DB>().HasMany(e => e.AccessReasons).WithRequired(e => e.DB).HasForeignKey(x => x.DatabaseId).WillCascadeOnDelete(false);
            // The relationship is optional because Product.DatabaseID is nullable, so a product
            // can exist without a database.
            modelBuilder.Entity<DB>().HasMany(e => e.Product).WithOptional(e => e.Database).WillCascadeOnDelete(false);
            modelBuilder.Entity<UserIdentity>().HasMany(e => e.UserDatabase).WithRequired(e => e.UserIdentity).HasForeignKey(x => x.UserID).WillCascadeOnDelete(false);

            modelBuilder.Entity<DatabaseAccessReason>();
            // DBUsers has no DbSet property, so this call puts it in the model. It is reachable
            // through Set<DBUsers>().
            modelBuilder.Entity<DBUsers>();
        }
    }
}
