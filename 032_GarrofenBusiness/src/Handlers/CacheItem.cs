/*
 * Serializable cache entry pairing a list of items with a change-marker string, plus an
 * object-typed variant whose helper builds that marker from dates.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Text;

namespace Garrofen.Business.Handlers
{
	[DataContract]
	public class CacheItem<T>
	{
		public CacheItem(string datechanged, List<T> items)
		{
			Datechanged = datechanged;
			Items = items;
		}

		[DataMember]
		public string Datechanged { get; set; }
		[DataMember]
		public List<T> Items { get; set; }
	}

	[DataContract]
	public class CacheItem : CacheItem<object>
	{
		public CacheItem(string datechanged, List<object> items) : base(datechanged, items)
		{
		}

		/// <summary>
		/// Appends each date's Ticks followed by a dot, so two dates give "ticks1.ticks2.", and any
		/// change to any date changes the string.
		/// </summary>
		public static string DataChangedString(params DateTime[] dates)
		{
			var result = new StringBuilder();

			foreach (var date in dates)
				result.Append(date.Ticks.ToString()).Append(".");
			
			return result.ToString();
		}
	}
}
