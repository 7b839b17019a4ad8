namespace Garrofen.Business.Interfaces.Helpers;

/// <summary>
/// Values are explicit integers, so each client type keeps a fixed number; append new types at the
/// end.
/// </summary>
public enum HttpClientType
{
    Documents = 0,
    Keyplan = 1,
    Webhotelier = 2,
    FeatureFlag = 3,
    GarrofenServices = 4,
    AADGateway = 5,
    Facility2 = 6,
    Legionella = 7,
    GarrofenPlatform = 8,
    Kassa = 9,
    Lightspeed = 10,
    TapKey = 11,
    Mandrill = 12,
    StEnD = 13,
    Bookingcom = 14,
    BookingcomSecure = 15,
    Reportserver = 16,
    Smtp2WebApi = 17,
    WebAPIClient = 18,
    /// <summary>
    /// The shared client of handlers that name a timeout profile rather than a service.
    /// </summary>
    MediumTimeout = 19
}
