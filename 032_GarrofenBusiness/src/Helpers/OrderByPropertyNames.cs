/*
 * Sorts an IQueryable by property names given at runtime, and can follow dotted paths to nested
 * members. Order applies the first valid OrderBy entry with ApplyOrderBy and each later one with
 * ApplyThenBy. When no entry is valid, it falls back to the default property and direction. String
 * keys get two sort keys: first whether the value equals "", so empty strings sort after non-empty
 * ones, then the trimmed value in the requested direction. All sort calls are built as expression
 * trees and invoked through reflection on Queryable, so a query provider can translate them.
 */
using System;
using System.Reflection;
using System.Linq.Expressions;
using System.Linq;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Helpers;

namespace Garrofen.Business.Helpers
{
    public class OrderByPropertyNames : IOrderByPropertyNames
    {
        public IQueryable<T> Order<T>(IQueryable<T> customersQuery, IEnumerable<OrderBy> orderBys, string defaultOrderPropertyName, System.ComponentModel.ListSortDirection defaultOrderDirection = System.ComponentModel.ListSortDirection.Ascending)
        {
            if (orderBys != null)
            {
                // Entries with a null PropertyName are dropped. This is a lazy filter, so Count
                // and ElementAt below run it again each time.
                orderBys = orderBys.Where(x => x.PropertyName != null);
            }
            if (orderBys == null || orderBys.Count() == 0)
            {
                return ApplyOrderBy(customersQuery, defaultOrderPropertyName, defaultOrderDirection);
            }
            // The first entry decides the primary sort, and each later entry becomes a ThenBy in
            // list order.
            IOrderedQueryable<T> orderedQuery = ApplyOrderBy(customersQuery, orderBys.ElementAt(0).PropertyName, orderBys.ElementAt(0).Direction);
            if (orderBys.Count() > 1)
            {
                for (int i = 1; i < orderBys.Count(); i++)
                {
                    orderedQuery = ApplyThenBy(orderedQuery, orderBys.ElementAt(i).PropertyName, orderBys.ElementAt(i).Direction);
                }
            }
            return orderedQuery;
        }

        /// <summary>
        /// For strings, sorts ascending first on (value == ""), so false, meaning non-empty, comes
        /// before empty. Then it adds ThenBy or ThenByDescending on the trimmed value. Other types
        /// get a plain OrderBy or OrderByDescending.
        /// </summary>
        private IOrderedQueryable<T> ApplyOrderBy<T>(IQueryable<T> source, string propertyName, System.ComponentModel.ListSortDirection direction)
        {
            switch (direction)
            {
                case System.ComponentModel.ListSortDirection.Ascending:
                    if (this.GetPropertyType<T>(propertyName) == typeof(string))
                    {
                        source = OrderByEmptyValuesLast<T>(source, propertyName, "OrderBy");
                        return OrderBy<T>(source, propertyName, "ThenBy");
                    }
                    return OrderBy<T>(source, propertyName, "OrderBy");

                case System.ComponentModel.ListSortDirection.Descending:
                    if (this.GetPropertyType<T>(propertyName) == typeof(string))
                    {
                        source = OrderByEmptyValuesLast<T>(source, propertyName, "OrderBy");
                        return OrderBy<T>(source, propertyName, "ThenByDescending");
                    }
                    return OrderBy<T>(source, propertyName, "OrderByDescending");

                default:
                    throw new InvalidOperationException("No sort direction defined");
            }
        }
        /// <summary>
        /// Same as ApplyOrderBy, except the empty-last key is also added as a ThenBy so the earlier
        /// sort keys are kept.
        /// </summary>
        private IOrderedQueryable<T> ApplyThenBy<T>(IOrderedQueryable<T> source, string propertyName, System.ComponentModel.ListSortDirection direction)
        {
            switch (direction)
            {
                case System.ComponentModel.ListSortDirection.Ascending:
                    if (this.GetPropertyType<T>(propertyName) == typeof(string))
                    {
                        source = OrderByEmptyValuesLast<T>(source, propertyName, "ThenBy");
                    }
                    return OrderBy<T>(source, propertyName, "ThenBy");

                case System.ComponentModel.ListSortDirection.Descending:
                    if (this.GetPropertyType<T>(propertyName) == typeof(string))
                    {
                        source = OrderByEmptyValuesLast<T>(source, propertyName, "ThenBy");
                    }
                    return OrderBy<T>(source, propertyName, "ThenByDescending");

                default:
                    throw new InvalidOperationException("No sort direction defined");
            }
        }
        /// <summary>
        /// Walks a dotted path such as "Address.City" one member at a time. An unknown member name
        /// makes Expression.PropertyOrField throw ArgumentException.
        /// </summary>
        private Type GetPropertyType<T>(string propertyName)
        {
            ParameterExpression param = Expression.Parameter(typeof(T), "x");
            Expression body = param;
            foreach (string member in propertyName.Split('.'))
            {
                body = Expression.PropertyOrField(body, member);
            }
            return body.Type;
        }
        private IOrderedQueryable<TSource> OrderByEmptyValuesLast<TSource>(IQueryable<TSource> source, string propertyName, string orderByType)
        {
            var x = Expression.Parameter(typeof(TSource), "x");
            Expression body = x;
            foreach (var member in propertyName.Split('.'))
                body = Expression.PropertyOrField(body, member);
            Expression isEmptyExpression = Expression.Equal(body, Expression.Constant(""));
            var lambda = Expression.Lambda(isEmptyExpression, x);

            // Queryable has one OrderBy/ThenBy overload without a comparer, the one with two
            // parameters, and that is the overload picked here.
            var orderByMethod = typeof(Queryable)
                .GetMethods()
                .First(m => m.Name == orderByType && m.GetParameters().Length == 2);
            var orderByGeneric = orderByMethod.MakeGenericMethod(typeof(TSource), typeof(bool));
            object ret = orderByGeneric.Invoke(null, new object[] { source, lambda });
            return (IOrderedQueryable<TSource>)ret;
        }

        /// <summary>
        /// Builds x =&gt; x.Path, or x =&gt; x.Path.Trim() for strings. It then invokes the
        /// Queryable method named by orderByType, using the member's type as the key type.
        /// </summary>
        private IOrderedQueryable<TSource> OrderBy<TSource>(IQueryable<TSource> source, string propertyName, string orderByType)
        {
            var x = Expression.Parameter(typeof(TSource), "x");
            Expression body = x;
            foreach (var member in propertyName.Split('.'))
                body = Expression.PropertyOrField(body, member);
            var lambda = Expression.Lambda(body, x);
            // Trim returns string, so body.Type still matches the lambda's return type in
            // MakeGenericMethod.
            if (body.Type == typeof(string))
            {
                System.Reflection.MethodInfo toStringMethod = typeof(string).GetMethod("Trim", new Type[] { });
                MethodCallExpression toStringCall = Expression.Call(body, toStringMethod);
                lambda = Expression.Lambda(toStringCall, x);
            }
            var orderByMethod = typeof(Queryable)
                .GetMethods()
                .First(m => m.Name == orderByType && m.GetParameters().Length == 2);
            var orderByGeneric = orderByMethod.MakeGenericMethod(typeof(TSource), body.Type);
            object ret = orderByGeneric.Invoke(null, new object[] { source, lambda });
            return (IOrderedQueryable<TSource>)ret;
        }
    }
}
