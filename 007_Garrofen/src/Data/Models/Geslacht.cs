/*
 * Gender with fixed stored numbers: X 0, Vrouw 1, Man 2.
 */
namespace Garrofen.Data.Models
{
	public enum Geslacht
	{
		X = 0,
		Vrouw = 1,
		Man = 2
	}
}
