/*
 * Lists licensable modules as bit flags in a 64-bit value, so one number can hold a set of them.
 * Talrora to Avutec are written as a 1 shifted left by 0 to 44. The names after them are aliases
 * that reuse one of those values, unions of several, Geen for names no licence carries, or All. An
 * alias adds no bit: Enum.Parse of an alias name gives the base member's number, and ToString of a
 * value shared by several names returns one of them with no fixed choice.
 */
using System;

namespace Garrofen.Business.Interfaces
{
    /// <summary>
    /// With [Flags], ToString prints a set as a comma-separated list of names, so Exact | Cash, 4 |
    /// 16 = 20, prints as both modules or as aliases of them.
    /// </summary>
    [Flags]
    public enum GarrofenModule : long
    {
        /// <summary>
        /// Zero, the empty set. More than fifty names below are also 0, so printing 0 may show any
        /// of them rather than Geen.
        /// </summary>
        Geen = 0,
        Talrora = 1 << 0,
        Pro = 1 << 1,
        Exact = 1 << 2,
        PoolVerhuur = 1 << 3,
        Cash = 1 << 4,
        Veltetro = 1 << 5,
        Basic = 1 << 6,
        SnelStart = 1 << 7,
        Tor = 1 << 8,
        IDeal = 1 << 9,
        Cubilis = 1 << 10,
        Authorisatie = 1 << 11,
        Eigenaren = 1 << 12,
        Thaler = 1 << 13,
        SmartHotel = 1 << 14,
        Keyplan = 1 << 15,
        Nuvopos = 1 << 16,
        Eijsink = 1 << 17,
        Legionella = 1 << 18,
        Hcontrol = 1 << 19,
        ICal = 1 << 20,
        Webhotelier = 1 << 21,
        AtLeisure = 1 << 22,
        Objecten = 1 << 23,
        CATControl = 1 << 24,
        BookingCom = 1 << 25,
        Facility2 = 1 << 26,
        Lightspeed = 1 << 27,
        Hotek = 1 << 28,
        VirtualUI = 1 << 29,
        Tapkey = 1 << 30,
        Airbnb = 1 << 31,
        MailChimp = 1 << 32,
        StEnD = 1L << 33,
        Mollie = 1L << 34,
        Buckaroo = 1L << 35,
        CCV = 1L << 36,
        HolidayMedia = 1L << 37,
        WereldVakantiehuis = 1L << 38,
        Flean = 1L << 39,
        Amplixs = 1L << 40,
        ICYthermostaten = 1L << 41,
        Qenner = 1L << 42,
        Zapier = 1L << 43,
        Avutec = 1L << 44,
        /// <summary>
        /// Other names, as 012 writes them.
        /// </summary>
        CRM_Mutatie = SnelStart,
        IdealAvans = CCV,
        SynchroniseerMailchimpLijsten = MailChimp,
        ChannelManagerAirbnb = Airbnb,
        ChannelManagerBookingCom = BookingCom,
        /// <summary>
        /// ChannelManagerBookingCom, ChannelManagerOnline, BookingChannelManager and
        /// BookingCom_Koppeling all equal BookingCom, so a licence holding that one bit answers to
        /// each of these names.
        /// </summary>
        ChannelManagerOnline = BookingCom,
        TorBoekingsModule = Tor,
        BookingChannelManager = BookingCom,
        Eigenarenmodule = Eigenaren,
        EigenaarPercentages = Eigenaren,
        KeyplanFacility = Facility2,
        KeyplanSchoonmaak = StEnD,
        ExportNaarThomasDorman = Keyplan,
        SmartHOTELDamagedItemsNewView = SmartHotel,
        Webhoteliers = Webhotelier,
        MySnelStart = SnelStart,
        ExactBoekhouding = Exact,
        OnlineBetalen = IDeal,
        /// <summary>
        /// Ledger accounts go with either bookkeeping link.
        /// </summary>
        Grootboekrekeningen = Exact | SnelStart,
        /// <summary>
        /// Any channel manager link.
        /// </summary>
        ChannelManager = Cubilis | SmartHotel | Webhotelier | AtLeisure | BookingCom | Airbnb,
        Accommodatie_Eigenaren = Eigenaren,
        /// <summary>
        /// Both Cubilis_ sub-features are the Cubilis bit itself, 1 &lt;&lt; 10 = 1024, so neither
        /// can be licensed apart from Cubilis.
        /// </summary>
        Cubilis_KoppelingMetErkenners = Cubilis,
        Cubilis_KoppelingMetGroepen = Cubilis,
        CAT = CATControl,
        ATL = AtLeisure,
        Webhotelier_Export = Webhotelier,
        ModuleWebhotelier = Webhotelier,
        BookingCom_Koppeling = BookingCom,
        Basis_Legionella = Legionella,
        Basis_IcalExport = ICal,
        TapkeySmartLocks = Tapkey,
        /// <summary>
        /// As 012's reservation screens write them: the Facility and Keyplan links, check-in, and the
        /// cash register link.
        /// </summary>
        Facility = Facility2,
        IsActiveKeyplan = Keyplan,
        KassaKoppelingModule = Cash,
        /// <summary>
        /// Modules 012 asks for that no licence knows: Geen, so they are never active. All is
        /// every bit (any module active).
        /// </summary>
        ChannelManagerHotels = Geen,
        ChannelManagerVakantieVeilingNl = Geen,
        ChannelManagerVRBO = Geen,
        ChannelManagerGoogleHotels = Geen,
        ChannelManagerExpedia = Geen,
        ChannelManagerAircop = Geen,
        ChannelManagerVrboCom = Geen,
        PreferredPromotion = Geen,
        KortingOpMeerAvonden = Geen,
        BellBoekingsModule = Geen,
        AutoChannel = Geen,
        KampioenSelfservice = Geen,
        MarovaSelfservice = Geen,
        SvrSelfservice = Geen,
        AvantioSelfservice = Geen,
        CheckinCheckOutSelfservice = Geen,
        booq = Geen,
        Yob = Geen,
        OptieBoekingenPerGroep = Geen,
        OptieSluitenVoorOnline = Geen,
        CheckInOut = Geen,
        SynX = Geen,
        ReservationPush = Geen,
        Logies = Geen,
        ChannelSync = Geen,
        ChannelConnect = Geen,
        Unispace = Geen,
        Novinco = Geen,
        Megatix = Geen,
        TCItreasurer = Geen,
        italiaansereiswebsite = Geen,
        ExternOrgalime = Geen,
        EnNL = Geen,
        EnNL2 = Geen,
        Bol_com_xml = Geen,
        WordDocuments = Geen,
        Reserveren = Geen,
        Gebruikers = Geen,
        Rapportages = Geen,
        Internetfuncties = Geen,
        ReservatieDagProgramma = Geen,
        ChangemaailEnPrintproducten = Geen,
        Online = Geen,
        Provision = Geen,
        Touroperator = Geen,
        Facturen = Geen,
        Audit = Geen,
        ThuiswinkelModule = Geen,
        BrightPlaces = Geen,
        LongStay = Geen,
        Daldavex = Geen,
        /// <summary>
        /// Chains to CheckInOut, which is itself Geen, so CheckIn is 0 and would follow CheckInOut
        /// if that were ever given a bit.
        /// </summary>
        CheckIn = CheckInOut,
        /// <summary>
        /// In two's complement, -1 has all 64 bits set, so masking it with any member returns that
        /// member: All &amp; Exact is Exact, 4.
        /// </summary>
        All = -1L,
        /// <summary>
        /// Declared after All but with its own explicit value, so its place in the list does not
        /// affect it; like the other Geen names, it is 0.
        /// </summary>
        GenereerBrieven = Geen
    }
}
