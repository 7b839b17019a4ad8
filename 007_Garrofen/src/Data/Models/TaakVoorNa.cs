/*
 * Choice between Voor (0) and Na (1) for a task term.
 */
namespace Garrofen.Data.Models
{
	public enum TaakVoorNa
	{
		Voor,
		Na
	}
}
