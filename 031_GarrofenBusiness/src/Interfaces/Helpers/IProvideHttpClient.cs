/*
 * Hands out an HttpClient picked by an HttpClientType value.
 */
using System.Net.Http;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IProvideHttpClient
{
    HttpClient GetClient(HttpClientType clientType);
}
