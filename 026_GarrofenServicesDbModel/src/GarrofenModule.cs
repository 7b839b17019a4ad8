/*
 * A bit-flag set of modules that can be combined into one number. Each named value sets one bit,
 * so modules join with | and are tested with HasFlag or &. The underlying type is long, so values
 * past bit 31 fit.
 */
namespace Garrofen.Services.DbModel
{
    using System;

    /// <summary>
    /// With [Flags], ToString on a combined value lists the names, for example Pro | Exact = 6
    /// gives "Pro, Exact", and Geen = 0 gives "Geen".
    /// </summary>
    [Flags]
    public enum GarrofenModule : long
    {
        Geen = 0,               // 0
        Talrora = 1,            // 1
        Pro = 2,                // 2
        Exact = 4,              // 4
        PoolVerhuur = 8,        // 8
        Cash = 16,              // 16
        Veltetro = 32,           // 32
        Basic = 64,             // 64
        SnelStart = 128,        // 128
        Tor = 256,              // 256
        IDeal = 512,            // 512
        Cubilis = 1024,         // 1024
        Authorisatie = 2048,    // etc
        Eigenaren = 4096,
        Thaler = 8192,
        SmartHotel = 16384,
        Keyplan = 32768,
        Nuvopos = 65536,
        Eijsink = 131072,
        Legionella = 262144,
        Hcontrol = 524288,
        ICal = 1048576,
        Webhotelier = 2097152,
        AtLeisure = 4194304,
        Objecten = 8388608,
        CATControl = 16777216,
        BookingCom = 33554432,
        Facility2 = 67108864,
        Lightspeed = 134217728,
        Hotek = 268435456,
        VirtualUI = 536870912,
        Tapkey = 1073741824,
        Airbnb = -2147483648,
        /// <summary>
        /// MailChimp shares value 1 with Talrora, so the two cannot be told apart and ToString
        /// yields one name.
        /// </summary>
        MailChimp = 1,
        /// <summary>
        /// 0x2_00000000 is 2^33 = 8589934592. This value and all that follow need the long
        /// underlying type, because they do not fit in 32 bits.
        /// </summary>
        StEnD = 0x2_00000000,
        Mollie = 0x4_00000000,
        Buckaroo = 0x8_00000000,
        CCV = 0x10_00000000,
        HolidayMedia = 0x20_00000000,
        WereldVakantiehuis = 0x40_00000000,
        Flean = 0x80_00000000,
        Amplixs = 0x100_00000000,
        ICYthermostaten = 0x200_00000000,
        Qenner = 0x400_00000000,
        Zapier = 0x800_00000000,
        Avutec = 0x1000_00000000,
    }
}
