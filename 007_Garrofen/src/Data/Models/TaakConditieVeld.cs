/*
 * Kinds of record a task condition tests, numbered from ExtraKosten as 0.
 */
using System;

namespace Garrofen.Data.Models
{
	public enum TaakConditieVeld
	{
		ExtraKosten,
		Arrangement,
		Accommodatie,
		Object,
		Rateplan,
		Actie,
		Betaalwijze
	}
}
