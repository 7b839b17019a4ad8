/*
 * Wraps one Entity Framework 6 context for the services database in a fixed set of repositories
 * that all share it, so a single commit saves work done through any of them. Commits first stamp
 * added and modified entities with the database server's time and replace null strings with empty
 * ones, then call SaveChanges, optionally retrying concurrency conflicts so that the client's
 * values win. Cancel rolls pending changes back in memory, and NeedsSave reports whether there are
 * any. The raw SQL helpers retry failed commands a few times. AttachAndModify lets callers update
 * chosen columns of an entity without loading it first.
 */
using Garrofen.Data.Interfaces;
using Garrofen.Services.DbModel;
using System;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Reflection;
using System.Runtime.Remoting.Contexts;
using System.Threading;
using System.Threading.Tasks;

namespace Garrofen.Data
{
    public class ServicesUnitOfWork : IServicesUnitOfWork
    {
        /// <summary>
        /// Shared by every repository below and set to null by Dispose, after which any member that
        /// uses it throws.
        /// </summary>
        private GarrofenServicesContext _context;
        private IRepository<Account> _AccountRepository;
        private IRepository<UserDatabase> _UserDatabaseRepository;
        private IRepository<UserIdentity> _UserRepository;
        private IRepository<DB> _DatabaseRepository;
        private IRepository<DBUsers> _DatabaseUsersRepository;
        private IRepository<Product> _ProductRepository;
        private IRepository<FeatureFlag> _FeatureFlagRepository;
        private IRepository<FeatureFlagProduct> _FeatureFlagProductRepository;
        private IRepository<DatabaseAccessReason> _DatabaseAccessReasonRepository;

        /// <summary>
        /// her is the dependancy injection point : the constructor has an interface list too.
        /// </summary>
        /// <param name="connection"></param>
        public ServicesUnitOfWork(string connectionString)
        {
            if (String.IsNullOrEmpty(connectionString))
            {
                throw new ArgumentException("connectionString");
            }

            // Turns off database initialization for this context type for the whole process, so
            // opening the context never creates or checks the schema.
            System.Data.Entity.Database.SetInitializer<GarrofenServicesContext>(null);
            this._context = new GarrofenServicesContext(connectionString);
            // With proxies and lazy loading off, entities are plain objects whose navigation
            // properties stay empty unless they are loaded explicitly, for example with Include.
            this._context.Configuration.ProxyCreationEnabled = false;
            this._context.Configuration.LazyLoadingEnabled = false;

            _AccountRepository = new SqlRepository<Account>(this._context);
            _UserRepository = new SqlRepository<UserIdentity>(this._context);
            _DatabaseRepository = new SqlRepository<DB>(this._context);
            _DatabaseUsersRepository = new SqlRepository<DBUsers>(this._context);
            _ProductRepository = new SqlRepository<Product>(this._context);
            _UserDatabaseRepository = new SqlRepository<UserDatabase>(this._context);
            _FeatureFlagRepository = new SqlRepository<FeatureFlag>(this._context);
            _FeatureFlagProductRepository = new SqlRepository<FeatureFlagProduct>(this._context);
            _DatabaseAccessReasonRepository = new SqlRepository<DatabaseAccessReason>(this._context);
        }

        /// <summary>
        /// The connection string is read once here, so later changes to the provider don't affect
        /// this instance.
        /// </summary>
        public ServicesUnitOfWork(IHaveServicesConnectionString connection) : this(connection.ConnectionString)
        {
        }

        public IRepository<UserDatabase> UserDatabase => _UserDatabaseRepository;

        public IRepository<FeatureFlag> FeatureFlag => _FeatureFlagRepository;

        public IRepository<FeatureFlagProduct> FeatureFlagProduct => _FeatureFlagProductRepository;

        public IRepository<Account> Account => _AccountRepository;

        public IRepository<UserIdentity> User => _UserRepository;

        public IRepository<DBUsers> DBUsers => this._DatabaseUsersRepository;

        public IRepository<DB> Database => this._DatabaseRepository;

        public IRepository<Product> Product => this._ProductRepository;

        public IRepository<DatabaseAccessReason> DatabaseAccessReason => _DatabaseAccessReasonRepository;

        /// <summary>
        ///  mark all entities in this context for non-persistance
        ///  dwz: roep dit aan als je de context niet meer nodig hebt
        /// </summary>
        public void Cancel()
        {
            // ToList takes a snapshot, so the loops below can change states without altering the
            // tracker's own enumeration; each Where then tests the entry's current state as it
            // goes.
            var entries = this._context.ChangeTracker.Entries().Where(x => x.State != EntityState.Unchanged)
                .ToList();

            //orginele waarden terugzetten
            foreach (var entry in entries.Where(x => x.State == EntityState.Modified))
            {
                // Copying the originals back and marking the entry Unchanged undoes the edit in
                // memory while keeping the entity tracked.
                entry.CurrentValues.SetValues(entry.OriginalValues);
                entry.State = EntityState.Unchanged;
            }

            //deleted rows re-attach
            foreach (var entry in entries.Where(x => x.State == EntityState.Deleted))
            {
                entry.State = EntityState.Unchanged;
            }

            //new rows detach
            foreach (var entry in entries.Where(x => x.State == EntityState.Added))
            {
                // Detached entries are no longer tracked, so a later Commit will not insert them.
                entry.State = EntityState.Detached;
            }
        }

        /// <summary>
        /// Shared body of the synchronous commits: one pre-commit pass, then SaveChanges, retrying
        /// conflicts only when clientWins is set. Trace: a conflict at repeatCount 0 moves it to 1,
        /// another moves it to 2, and a third is rethrown, so SaveChanges runs at most three times;
        /// without clientWins the first conflict is rethrown.
        /// </summary>
        private int Commit(bool clientWins, bool withoutDatetime)
        {
            // Runs once before the loop, so retries reuse the same timestamp and filled strings.
            BeforeCommit(withoutDatetime);

            bool repeat;
            var repeatCount = 0;
            do
            {
                repeat = false;
                try
                {
                    return this._context.SaveChanges();
                }
                catch (DbUpdateConcurrencyException ex)
                {
                    if (!clientWins || repeatCount == 2)
                    {
                        throw;
                    }

                    repeat = true;
                    repeatCount++;

                    //haal de DB waarden op en zet deze in original, dwz -> save client waardes
                    foreach (var entry in ex.Entries)
                    {
                        // Loading the current database values as originals lets the next attempt's
                        // concurrency check match the row, so the client's current values
                        // overwrite it.
                        entry.OriginalValues.SetValues(entry.GetDatabaseValues());
                    }
                }
            } while (repeat && repeatCount <= 3);

            return 0;
        }

        /// <summary>
        /// Reads the time from the database server in one query, even when withoutDatetime skips
        /// stamping, so every entity stamped in one commit gets the same server time rather than
        /// the local clock.
        /// </summary>
        private void BeforeCommit(bool withoutDatetime)
        {
            var now = this._context.Database.SqlQuery<DateTime>("SELECT getdate()").AsEnumerable().First();

            var objContext = ((System.Data.Entity.Infrastructure.IObjectContextAdapter)this._context).ObjectContext;
            var os = objContext.ObjectStateManager;
            // Covers entities pending insert or update; the Union is lazy and is evaluated again
            // by each loop below.
            System.Collections.Generic.IEnumerable<System.Data.Entity.Core.Objects.ObjectStateEntry> enumerable = os.GetObjectStateEntries(EntityState.Added).Union(os.GetObjectStateEntries(EntityState.Modified));

            if (!withoutDatetime)
            {
                foreach (var item in enumerable)
                {
                    // Only entities that implement IDatumtijdLaatstGewijzigd get the timestamp;
                    // all others are left as they are.
                    if (item.Entity is IDatumtijdLaatstGewijzigd record)
                    {
                        record.DatumtijdLaatstGewijzigd = now;
                    }
                }
            }

            // Null strings are filled whether or not withoutDatetime is set.
            foreach (var enumerableItem in enumerable)
            {
                FillNullStringsWithEmptyString(enumerableItem.Entity);
            }
        }

        /// <summary>
        /// Commit(false) resolves to the public Commit(bool), so the timestamp is set and a
        /// concurrency conflict is rethrown at once.
        /// </summary>
        public int Commit()
        {
            return Commit(false);
        }

        /// <summary>
        /// Sets every writable public string property that holds null to an empty string, looking
        /// properties up on the object's runtime type; a null item is ignored, and read-only or
        /// non-string properties are untouched.
        /// </summary>
        public void FillNullStringsWithEmptyString(object item)
        {
            if (item == null)
            {
                return;
            }

            PropertyInfo[] properties = item.GetType().GetProperties();

            foreach (var prop in properties.ToArray())
            {
                if (prop.CanWrite && prop.PropertyType.FullName == "System.String")
                {
                    if (prop.GetValue(item) == null)
                    {
                        prop.SetValue(item, "");
                    }
                }
            }
        }

        public int Commit(bool clientWins)
        {
            return Commit(clientWins, false);
        }

        public async Task<int> CommitAsync()
        {
            return await CommitAsync(false);
        }

        /// <summary>
        /// Async counterpart of the private Commit with withoutDatetime false: the same single
        /// pre-commit pass, and the same retry of up to three attempts when clientWins is true.
        /// </summary>
        public async Task<int> CommitAsync(bool clientWins)
        {
            this.BeforeCommit(false);

            bool repeat;
            var repeatCount = 0;
            do
            {
                repeat = false;
                try
                {
                    return await this._context.SaveChangesAsync();
                }
                catch (DbUpdateConcurrencyException ex)
                {
                    if (!clientWins || repeatCount == 2)
                    {
                        throw;
                    }

                    repeat = true;
                    repeatCount++;

                    //haal de DB waarden op en zet deze in original, dwz -> save client waardes
                    foreach (var entry in ex.Entries)
                    {
                        entry.OriginalValues.SetValues(entry.GetDatabaseValues());
                    }
                }
            } while (repeat && repeatCount <= 3);

            return 0;
        }

        /// <summary>
        /// Commit() zonder updaten datum/tijd laatst gewijzigd
        /// Deze functie mag alleen gebruikt worden voor het updaten van de datum laatst gewijzigd
        /// </summary>
        /// <param name="clientWins"></param>
        /// <returns></returns>
        public int CommitWithoutDateTime(bool clientWins)
        {
            return this.Commit(clientWins, true);
        }

        /// <summary>
        /// Commit() zonder updaten datum/tijd laatst gewijzigd
        /// Deze functie mag alleen gebruikt worden voor het updaten van de datum laatst gewijzigd
        /// </summary>
        /// <returns></returns>
        public int CommitWithoutDateTime()
        {
            return this.Commit(false, true);
        }

        #region IDisposable Support

        /// <summary>
        /// Makes every Dispose call after the first do nothing.
        /// </summary>
        private bool disposedValue = false;

        public void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                if (disposing)
                {
                    if (_context != null)
                    {
                        this._context.Dispose();
                        this._context = null;
                    }

                    this._AccountRepository.Dispose();
                    this._DatabaseRepository.Dispose();
                    this._UserRepository.Dispose();
                    this._DatabaseUsersRepository.Dispose();
                    this._ProductRepository.Dispose();
                    this._UserDatabaseRepository.Dispose();
                    this._FeatureFlagRepository.Dispose();
                    this._FeatureFlagProductRepository.Dispose();
                }

                disposedValue = true;
            }
        }

        // Deze code wordt toegevoegd om het gegeven object om een goed patroon te kunnen implementeren.
        public void Dispose()
        {
            // Wijzig deze code trachte niet. Plaats code tot opschoning in Dispose(bool disposing) hierboven.
            Dispose(true);
        }

        #endregion IDisposable Support
        #region Stored Procedures

        /// <summary>
        /// Sets the timeout on the shared context, where it stays for later commands too. A failure
        /// waits 100 ms and tries again; after the fourth failure the loop ends and the method
        /// returns normally without rethrowing.
        /// </summary>
        public void ExecuteNonQuery(string command, int commandTimeout = 30, params object[] args)
        {
            var retries = 100;
            var count = 0;
            while (true)
            {
                try
                {
                    this._context.Database.CommandTimeout = commandTimeout;
                    this._context.Database.ExecuteSqlCommand(command, args);
                    break;
                }
                catch (Exception)
                {
                    // retries holds the pause length in milliseconds, not a count, and the calling
                    // thread blocks while it waits.
                    Thread.Sleep(retries);
                    count++;

                    if (count > 3)
                    {
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Returns the single value the query yields, or default(T) when there are no rows. Any
        /// exception, including more than one row from SingleOrDefault, is retried after a 100 ms
        /// pause; after the fourth failure default(T) is returned, such as 0 for int.
        /// </summary>
        public T ExecuteScalar<T>(string command, params object[] args)
        {
            var retries = 100;
            var count = 0;
            while (true)
            {
                try
                {
                    return this._context.Database.SqlQuery<T>(command, args).SingleOrDefault();
                }
                catch (Exception)
                {
                    Thread.Sleep(retries);
                    count++;

                    if (count > 3)
                    {
                        break;
                    }
                }
            }

            return default(T);
        }
        #endregion
        #region NeedsSave

        /// <summary>
        /// Bepaal of een context de save functie moet aanroepen.
        /// Handig bij save buttons die pas saven als ff nodig
        /// </summary>
        /// <returns></returns>
        public bool NeedsSave()
        {
            // True when any tracked entry is added, modified or deleted; an untouched or empty
            // context gives false.
            return this._context.ChangeTracker
            .Entries().Any(e => e.State == EntityState.Added
            || e.State == EntityState.Modified
            || e.State == EntityState.Deleted);
        }

        #endregion NeedsSave
    }

    /// <summary>
    /// Extension methods
    /// </summary>
    public static class ContextExtensionMethods
    {
        /// <summary>
        /// Builder that sets chosen properties on an attached entity and flags only those as
        /// modified, so SaveChanges updates just those columns.
        /// </summary>
        public class AttachAndModifyContext<T> where T : class
        {
            private DbSet<T> set;

            private System.Data.Entity.Infrastructure.DbEntityEntry<T> entry;

            public AttachAndModifyContext(DbSet<T> set, System.Data.Entity.Infrastructure.DbEntityEntry<T> entry)
            {
                this.set = set;
                this.entry = entry;
            }

            /// <summary>
            /// Writes the value through a compiled setter and marks that single property modified,
            /// then returns itself so calls can chain, as in .Set(x =&gt; x.A, 1).Set(x =&gt; x.B,
            /// 2).
            /// </summary>
            public AttachAndModifyContext<T> Set<TProp>(System.Linq.Expressions.Expression<Func<T, TProp>> property, TProp value)
            {
                var setProperty = PropertyExpressionToSetter<T, TProp>(property);
                setProperty(entry.Entity, value);
                entry.Property(property).IsModified = true;
                return this;
            }

            /// <summary>
            /// Turns a lambda such as x =&gt; x.Prop into a compiled (entity, value) assignment.
            /// The body must be a direct member access, or the cast throws InvalidCastException,
            /// and the setter is compiled again on every call.
            /// </summary>
            internal static Action<T1, TP> PropertyExpressionToSetter<T1, TP>(System.Linq.Expressions.Expression<Func<T1, TP>> prop)
            {
                var memberExpr = (System.Linq.Expressions.MemberExpression)prop.Body;
                var paramExpr = System.Linq.Expressions.Expression.Parameter(typeof(TP), "value");
                return System.Linq.Expressions.Expression.Lambda<Action<T1, TP>>(
                    System.Linq.Expressions.Expression.Assign(memberExpr, paramExpr), prop.Parameters[0], paramExpr).Compile();
            }
        }

        /// <summary>
        /// Attaches the item as Unchanged, so nothing is written until Set marks properties
        /// modified.
        /// </summary>
        public static AttachAndModifyContext<T> AttachAndModify<T>(this DbContext source, T item) where T : class
        {
            var dbset = source.Set<T>();
            dbset.Attach(item);
            var entry = source.Entry(item);
            return new AttachAndModifyContext<T>(dbset, entry);
        }
    }
}
