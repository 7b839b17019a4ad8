/*
 * Request typed to a tuple of an Accommodatie list and an int, built in one of two ways: a paged,
 * filtered query, or a get-all form that turns off extra data loading. IsOnline is backed by a
 * readonly field set only in the first constructor, so an instance built with the get-all
 * constructor always reports false.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetAccommodationsRequest : IRespondWith<Tuple<List<Accommodatie>, int>>
    {
        /// <summary>
        /// LoadKenmerken follows loadExtraData here. A null pageSize falls back to DefaultPageSize,
        /// so passing null gives PageSize 10, while passing 25 gives 25.
        /// </summary>
        public GetAccommodationsRequest(int[] ids, int page, bool? isObject, bool newPricing, bool isOnline, DateTime? changedSince, bool getAll = false, bool loadExtraData = true, int? pageSize = DefaultPageSize, string platformkey = "",string languageCode = null)
        {
            _isOnline = isOnline;
            Ids = ids;
            Page = page;
            IsObject = isObject;
            NewPricing = newPricing;
            ChangedSince = changedSince;
            GetAll = getAll;
            LoadExtraData = loadExtraData;
            LoadKenmerken = loadExtraData;
            PageSize = !pageSize.HasValue ? DefaultPageSize : pageSize.Value;
            Platformkey = platformkey;
            LanguageCode = languageCode;
        }

        /// <summary>
        /// Sets GetAll, and sets IsObject to false rather than null along with clearing
        /// LoadExtraData; Page stays 0 and PageSize keeps its initializer of 10.
        /// </summary>
        public GetAccommodationsRequest(bool loadKenmerken = false, bool loadEigenaren = false)
        {
            GetAll = true;
            IsObject = false;
            LoadExtraData = false;
            LoadKenmerken = loadKenmerken;
            LoadEigenaren = loadEigenaren;
        }

        public bool GetAll { get; set; }
        public DateTime? ChangedSince { get; set; }
        public int[] Ids { get; set; }
        public bool IsOnline => _isOnline;
        public int Page { get; set; }
        public int PageSize { get; set; } = DefaultPageSize;
        public string Platformkey { get; set; }
        public string LanguageCode { get; set; }
        public bool? IsObject { get; set; }
        public bool NewPricing { get; set; }
        public bool LoadExtraData { get; set; }
        public bool LoadKenmerken { get; set; }

        public bool LoadEigenaren { get; set; }
        #region Non properties

        private const int DefaultPageSize = 10;
        private readonly bool _isOnline;

        #endregion Non properties
    }
}
