/*
 * Carries a set of cost and price fields as a plain record; every setter is internal, so only code
 * in this assembly can fill it and other callers can only read it.
 */
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Handlers
{
	public class PartialCost
	{
		public int Id { get; internal set; }
		public bool AltijdToevoegen { get; internal set; }
		/// <summary>
		/// A nullable timestamp rather than a bool, so callers test it against null.
		/// </summary>
		public DateTime? IsDeleted { get; internal set; }
		public bool OnlineTeBoeken { get; internal set; }
		public PrijsSoort PrijsSoort { get; internal set; }
		public bool InHuurVoorPercentage { get; internal set; }
		public int? AantalCorrectie { get; internal set; }
		/// <summary>
		/// Has no initializer, so it stays null until code in this assembly sets it.
		/// </summary>
		public IList<ExtraKostenPrijs> ExtraKostenPrijs { get; internal set; }
		public decimal PrijsInclusiefBtw { get; internal set; }
		/// <summary>
		/// The max fields here and the min fields below each form a group of a PrijsSoort, a bool
		/// and a decimal amount.
		/// </summary>
		public PrijsSoort MaxSoort { get; internal set; }
		public bool MaxPrijs { get; internal set; }
		public decimal PrijsInclusiefBtwMax { get; internal set; }
		public PrijsSoort MinSoort { get; internal set; }
		public bool MinPrijs { get; internal set; }
		public decimal PrijsInclusiefBtwMin { get; internal set; }
		public int? XDagen { get; internal set; }
	}
}
