namespace Garrofen.Data.Models
{
    public enum FeatureType
    {
        /// <summary>
        /// Values are fixed codes from 5001 up with gaps; stored values keep their meaning only
        /// while each number stays the same.
        /// </summary>
        None = 0,
        NotSet = None,
        CoffeeTeamaker = 5001,//Koffiezetapparaat
        Minibar = 5003,
        Shower = 5004,//Douche
        Bath = 5005,//Bad
        SafeDepositBox = 5006,//Aparte kluis in Room
        TV = 5008,
        Telephone = 5009,
        Fax = 5010,
        HairDryer = 5012,//Haardroger
        HotTub = 5014,//Bubbelbad
        ClothingIron = 5015,//Strijkbout
        Balcony = 5017,//Balkon
        Radio = 5021,
        Refrigerator = 5022,//Koelkast
        Desk = 5023,//Bureau
        SharedBathroom = 5024,//Gedeelde Badkamer
        Ironingfacilities = 5025,//Strijkfaciliteiten
        Fan = 5030,//Ventilator
        Toilet = 5031,//Toilet in kamer
        Microwave = 5032,//Magnetronl
        Dishwasher = 5033,//Afwasmachine
        Washingmachine = 5034,//Wasmachine
        Video = 5035,
        VideoGames = 5036,
        Patio = 5037,
        Bathroom = 5038,//Badruimte
        Extralongbeds = 5039,//Extra lange bedden
        Heating = 5040,//Verwarming
        Slippers = 5043,//Slippers
        Kitchen = 5045,//Keuken
        BathorShower = 5069,//Bad of Douche
        Fireplace = 5071,//Open Haard
        AdditionalToilet = 5072,//Extra Toilet
        InterconnectingRoomsavailable = 5073,//Doorgangskamer beschikbaar
        FlatscreenTV = 5075,//Animoscoop-TV
        PrivateEntrance = 5076,//Particuliere Ingang
        DiningArea = 5085,//Eetkamer
        ElectricKettle = 5086,//Waterkoker
        MosquitoNet = 5090,//Klamboe
        Sauna = 5092,
        PrivatePool = 5093,//Eigen zwembad
        Tumbledryer = 5094,//Wasdroger
        WardrobeCloset = 5095,//Kledingkast
        Oven = 5096,//Oven
        Stove = 5097,//Fornuis
        Toaster = 5098,//Broodrooster
        Barbecue = 5099,//Barbecue
        Bidet = 5100,//Bidet
        GameConsole = 5103,//Gamemachine
        Cleaningproducts = 5116,
        CoffeeMachine = 5120,//Koffiezetapparaat
        Towels = 5124,//Handdoeken
        Linen = 5125,//Linnengoed/Beddegoed
        Childrenhighchair = 5127,//Kinderstoel
        Outdoorfurniture = 5129,//Tuinmeubelen
        Outdoordiningarea = 5130,//Tuintafel
        ClothesRack = 5138,//Kapstok
        Clothesdryingrack = 5140,//Droogrek
        Boardgamespuzzles = 5143,//Spelletjes en puzzels
        BookDVDMusiclibraryforchildren = 5144,//Mediatheek voor kinderen
        Babysafetygates = 5145,//Ledekanten
        Sofabed = 5146,//Slaapbed
        toiletwithgrabrails=5147,//Toilet met leuning
        rollinshower=5149,//Inloopdouche
        showerchair=5154,//Douchestoel
        shampoo=5177,//Shampoo
        conditioner=5178,//Conditioner
        bodysoap=5179,//Bodywash
        Lockers=5200,//Lockers
        Firealarmsorsmokedetectors=5201,//Brandmelders of rookmelders
        Fireextinguishers=5202,//Brandblussers
        Carbonmonoxidedetector=5211,//Koolmonoxidemelders
        WIFI=5212,//WIFI
        /// <summary>
        /// A private lockable bathroom, as 032's listing content names it (no code of its own).
        /// </summary>
        IndividuelleAfsluitbareBadkamer=5999,
	}
}
