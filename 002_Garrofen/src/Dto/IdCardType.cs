/*
 * Kind of identity document; implicit values run from IdCard 0 to ResidencePermit 4.
 */
namespace Garrofen.Dto
{
    public enum IdCardType
    {
        IdCard,
        Passport,
        Other,
        DriversLicense,
        ResidencePermit
    }
}
