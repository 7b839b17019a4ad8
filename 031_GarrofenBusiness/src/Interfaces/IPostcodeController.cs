/*
 * Declares a disposable lookup that returns a PostcodeAPI PostcodeArea for a postcode; houseNumber
 * is optional and defaults to null.
 */
using System;
using PostcodeAPI;
using PostcodeAPI.Model;

namespace Garrofen.Business.Interfaces
{
    public interface IPostcodeController : IDisposable
	{
        PostcodeArea GetPostcodeArea(string postcode, string houseNumber = null);
    }
}
