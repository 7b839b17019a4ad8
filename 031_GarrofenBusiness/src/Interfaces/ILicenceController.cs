/*
 * Declares a disposable contract that produces a licence code string from a name, an object count,
 * an optional validUntil date and an int modules value.
 */
using System;
namespace Garrofen.Business.Interfaces
{
	public interface ILicenceController : IDisposable
	{
		string GetLicenceCode(string name, int numberOfObjects, DateTime? validUntil, int modules);
	}
}
