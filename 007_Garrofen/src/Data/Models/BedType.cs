using System;

namespace Garrofen.Data.Models
{
	/// <summary>
	/// Welk type bed is er in de ruimte.
	/// </summary>
	public enum BedType
	{
		/// <summary>
		/// The numbers are fixed codes, not an order; stored values keep their meaning only while
		/// each number stays the same.
		/// </summary>
		Standard=0,
        Double=249 ,
        FutonMat=200,
        ExtralargeDouble=58,
        LargeDouble=86,
        SofaBed=102,
        Twin=113,
        Single=203,
        Bunk=4001,
        /// <summary>
        /// Bed types 012's accommodation editor offers beyond the ones above.
        /// </summary>
        Cot=1,
        Camping_bed=2,
        Coach_Elongated=3,
        Coach_Rectangular=4,
        Roll_away_bed=5,
        /// <summary>
        /// High-low beds 032's listing content names (no code of their own).
        /// </summary>
        EenpersoonsHoogLaag=4002,
        TweepersoonsHoogLaag=4003
    }
}
