namespace Garrofen.Business.Interfaces
{
    /// <summary>
    /// These are the payment methods that can be selected by the 
    /// reservation requestor in the home automation booking page.
    /// After selection, this is never stored in the database as 
    /// separate information
    /// </summary>
    public enum OnlinePaymentMethods
    {
        /// <summary>
        /// Each method is a distinct bit, so several methods combine, e.g. IDeal | CreditCard = 17.
        /// </summary>
        None = 0,
        IDeal = 1,
        MrCash = 2,
        DirectBanking = 4,
        Overboeken = 8,
        CreditCard = 16,
        BitCoin = 32,
        Paypal = 64,
        SoFort = 128,
        Belfius = 256,
        Incasso = 512,
        /// <summary>
        /// Other names, as the payment providers write them (Bancontact is the Mister Cash scheme,
        /// DirectDebit the incasso); KBC and FourWebs are methods of their own.
        /// </summary>
        Ideal = IDeal,
        Bancontact = MrCash,
        Sofort = SoFort,
        DirectDebit = Incasso,
        KBC = 1024,
        FourWebs = 2048
    }
}
