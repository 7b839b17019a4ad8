/*
 * Declares a disposable contract that asynchronously returns a list of Taal records and takes no
 * filter parameters.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces
{
    public interface ILanguageController : IDisposable
	{
		Task<List<Taal>> AllLanguages();
	}
}
