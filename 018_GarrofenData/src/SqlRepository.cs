using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data
{
    /// <summary>
    /// Repository over one DbSet of a shared context. The query it exposes carries the includes
    /// added through IncludeOptimized/IncludeOptimizedByPath (each returns a new repository on the
    /// same set). InsertAll, UpdateAll and DeleteAll write at once, as the bulk operations their
    /// callers use them as (no Commit follows them in UpdateBookingPriceTable or SetMaxStays);
    /// everything else is written when the context is saved.
    /// </summary>
    public class SqlRepository<T> : IRepository<T> where T : class
    {
        private readonly DbContext _context;
        private readonly DbSet<T> _set;
        private readonly IQueryable<T> _query;

        public SqlRepository(DbContext context) : this(context, null)
        {
        }

        private SqlRepository(DbContext context, IQueryable<T> query)
        {
            _context = context;
            _set = context.Set<T>();
            _query = query ?? _set;
        }

        public Type ElementType => _query.ElementType;
        public Expression Expression => _query.Expression;
        public IQueryProvider Provider => _query.Provider;
        public IEnumerator<T> GetEnumerator() => _query.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();

        public IQueryable<T> AsNoTracking() => _query.AsNoTracking();
        public IQueryable<T> FindAll() => _query;
        public IQueryable<T> FindWhere(Expression<Func<T, bool>> predicate) => _query.Where(predicate);
        public T FindById(object id) => _set.Find(id);
        public Task<T> FindByIdAsync(object id) => _set.FindAsync(id);
        public Task<T> Find(Expression<Func<T, bool>> predicate) => _query.FirstOrDefaultAsync(predicate);
        public Task<List<T>> GetAsync(Expression<Func<T, bool>> predicate) => _query.Where(predicate).ToListAsync();

        public Task<List<TResult>> GetAsync<TResult>(Expression<Func<T, bool>> predicate, Expression<Func<T, TResult>> selector)
            => _query.Where(predicate).Select(selector).ToListAsync();

        public IRepository<T> IncludeOptimized(params Expression<Func<T, object>>[] paths) => new SqlRepository<T>(_context, paths.Aggregate(_query, (q, p) => q.IncludeOptimized(p)));
        public IRepository<T> IncludeOptimizedByPath(string path) => new SqlRepository<T>(_context, _query.IncludeOptimizedByPath(path));
        public IQueryable<T> IncludeAsNoTracking(string path) => _query.Include(path).AsNoTracking();

        public void Add(T entity) => _set.Add(entity);
        public void InsertAll(IEnumerable<T> entities)
        {
            _set.AddRange(entities);
            _context.SaveChanges();
        }
        public void Attach(T entity) => _set.Attach(entity);

        /// <summary>Marks the entity modified and stamps its change time.</summary>
        public void Update(T entity)
        {
            if (entity is IDatumtijdLaatstGewijzigd stamped)
                stamped.DatumtijdLaatstGewijzigd = DateTime.Now;
            UpdateWithoutDateTime(entity);
        }

        /// <summary>
        /// Marks the entity modified (attaching it when detached); new entities stay added, and a
        /// detached one with ID 0 (never stored; the controllers save new records through Update)
        /// is added.
        /// </summary>
        public void UpdateWithoutDateTime(T entity)
        {
            var entry = _context.Entry(entity);
            if (entry.State == EntityState.Detached && entity is IBusinessEntity business && business.ID == 0)
                _set.Add(entity);
            else if (entry.State == EntityState.Detached)
                _set.Attach(entity);
            if (entry.State != EntityState.Added)
                entry.State = EntityState.Modified;
        }

        public Task UpdateAsync(T entity)
        {
            Update(entity);
            return Task.FromResult(0);
        }

        public void UpdateAll(IEnumerable<T> entities)
        {
            foreach (var entity in entities.ToList())
                Update(entity);
            _context.SaveChanges();
        }

        public Task UpdateAllAsync(IEnumerable<T> entities)
        {
            UpdateAll(entities);
            return Task.FromResult(0);
        }

        /// <summary>
        /// Soft-deletes an IIsDeleted entity (keeps a delete time already set, else stamps now);
        /// any other entity is removed.
        /// </summary>
        public void Delete(T entity)
        {
            if (entity is IIsDeleted soft)
            {
                if (soft.IsDeleted == null)
                    soft.IsDeleted = DateTime.Now;
                Update(entity);
            }
            else
            {
                Remove(entity);
            }
        }

        public void DeleteAll(IEnumerable<T> entities)
        {
            foreach (var entity in entities.ToList())
                Delete(entity);
            _context.SaveChanges();
        }

        /// <summary>Removes the row for good (an entity not yet tracked is attached first; a detached
        /// one with ID 0 was never stored, so there is no row to remove).</summary>
        public void Remove(T entity)
        {
            if (_context.Entry(entity).State == EntityState.Detached)
            {
                if (entity is IBusinessEntity business && business.ID == 0)
                    return;
                _set.Attach(entity);
            }
            _set.Remove(entity);
        }

        public void RemoveRange(IEnumerable<T> entities)
        {
            foreach (var entity in entities.ToList())
                Remove(entity);
        }

        /// <summary>Reloads a tracked entity from the database; an untracked one is left alone.</summary>
        public void Refresh(T entity)
        {
            var entry = _context.Entry(entity);
            if (entry.State != EntityState.Detached && entry.State != EntityState.Added)
                entry.Reload();
        }

        public async Task RefreshAsync(T entity)
        {
            var entry = _context.Entry(entity);
            if (entry.State != EntityState.Detached && entry.State != EntityState.Added)
                await entry.ReloadAsync();
        }

        /// <summary>The context belongs to the unit of work, which disposes it.</summary>
        public void Dispose()
        {
        }
    }
}
