/*
 * Declares a disposable contract that builds a feed string for a given account name.
 */
using System;
using Garrofen.Dto;

namespace Garrofen.Business.Interfaces
{
    public interface IHotelListingController : IDisposable
	{
		string GetFeed(string accountname);
	}
}
