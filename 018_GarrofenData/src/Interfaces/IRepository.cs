using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;

namespace Garrofen.Data.Interfaces
{
    /// <summary>
    /// One entity set of a unit of work. It is itself a query over the set (tracked), so LINQ
    /// runs on it directly; changes are written by the unit of work's Commit, the bulk InsertAll,
    /// UpdateAll and DeleteAll at once.
    /// </summary>
    public interface IRepository<T> : IQueryable<T>, IDisposable where T : class
    {
        IQueryable<T> AsNoTracking();
        IQueryable<T> FindAll();
        IQueryable<T> FindWhere(Expression<Func<T, bool>> predicate);
        T FindById(object id);
        Task<T> FindByIdAsync(object id);
        Task<T> Find(Expression<Func<T, bool>> predicate);
        Task<List<T>> GetAsync(Expression<Func<T, bool>> predicate);
        Task<List<TResult>> GetAsync<TResult>(Expression<Func<T, bool>> predicate, Expression<Func<T, TResult>> selector);
        IRepository<T> IncludeOptimized(params Expression<Func<T, object>>[] paths);
        IRepository<T> IncludeOptimizedByPath(string path);
        IQueryable<T> IncludeAsNoTracking(string path);
        void Add(T entity);
        void InsertAll(IEnumerable<T> entities);
        void Attach(T entity);
        void Update(T entity);
        Task UpdateAsync(T entity);
        void UpdateWithoutDateTime(T entity);
        void UpdateAll(IEnumerable<T> entities);
        Task UpdateAllAsync(IEnumerable<T> entities);
        void Delete(T entity);
        void DeleteAll(IEnumerable<T> entities);
        void Remove(T entity);
        void RemoveRange(IEnumerable<T> entities);
        void Refresh(T entity);
        Task RefreshAsync(T entity);
    }
}
