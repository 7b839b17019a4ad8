/*
 * Flag set of meals, so Breakfast|Dinner is 5; None is 0.
 */
using System;

namespace Garrofen.Data.Models
{
	[Flags]
	public enum MealType
	{
		None = 0,
		Breakfast = 1,
		Lunch = 2,
		Dinner = 4
	}
}
