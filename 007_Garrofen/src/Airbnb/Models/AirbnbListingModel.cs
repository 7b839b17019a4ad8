/*
 * Data contracts for Airbnb listing payloads: ListingDescription holds text for one locale,
 * CheckInOption a category with an instruction, and AirbnbListing the listing itself plus a static
 * translation from the program's FeatureType values to Airbnb amenity keys. Besides that mapping
 * and ToString the classes hold no logic. Serialization is driven by the DataContract and
 * DataMember attributes, which opt each property in under its own name. Property names are the
 * snake_case wire names themselves, so renaming one changes the serialized field.
 */
using System.Collections.Generic;
using System.Dynamic;
using System.Runtime.Serialization;


namespace Garrofen.Airbnb.Models
{
    /// <summary>
    /// Text fields for a listing, tagged with the listing_id they belong to and the locale they are
    /// written in.
    /// </summary>
    [DataContract]
    public class ListingDescription
    {
        [DataMember]
        public string listing_id { get; set; }

        [DataMember]
        public string locale { get; set; }

        [DataMember]
        public string name { get; set; }

        [DataMember]
        public string summary { get; set; }

        [DataMember]
        public string space { get; set; }

        [DataMember]
        public string notes { get; set; }
    }

    /// <summary>
    /// Check-in arrangement used by AirbnbListing.check_in_option: a category string plus free-text
    /// instruction.
    /// </summary>
    [DataContract]
    public class CheckInOption
    {
        [DataMember]
        public string category { get; set; }

        [DataMember]
        public string instruction { get; set; }
    }

    /// <summary>
    /// Listing record as exchanged with Airbnb; every property is a DataMember, so the serializer
    /// writes and reads all of them, while ToString and GetAirbnbString take no part in
    /// serialization.
    /// </summary>
    [DataContract]
    public class AirbnbListing
    {
        /// <summary>
        /// Shows the name followed by the id in parentheses, e.g. name Loft and id 42 give Loft
        /// (42); a null part is concatenated as empty text.
        /// </summary>
        public override string ToString()
        {
            return name + " (" + id + ")";
        }
        /// <summary>
        /// Translates a FeatureType into an Airbnb amenity key. The mapping is many-to-one: TV and
        /// FlatscreenTV both give tv, ClothingIron and Ironingfacilities both give iron, and Toilet
        /// and Towels both give essentials. An empty string comes back for None, Bathroom,
        /// Extralongbeds, BathorShower, AdditionalToilet, InterconnectingRoomsavailable and
        /// Sofabed, and for any value without a case. Callers must therefore skip empty results and
        /// may need to drop repeated keys when mapping a whole feature list.
        /// </summary>
        public static string GetAirbnbString(Garrofen.Data.Models.FeatureType featureType)
        {
            switch (featureType)
            {
                // None has no amenity, so it gets the same empty result as types without a case.
                case Data.Models.FeatureType.None:
                    return "";
                // CoffeeMachine further down maps to the same coffee_maker key.
                case Data.Models.FeatureType.CoffeeTeamaker:
                    return "coffee_maker";
                case Data.Models.FeatureType.Minibar:
                    return "mini_fridge";
                case Data.Models.FeatureType.Shower:
                    return "rain_shower";
                case Data.Models.FeatureType.Bath:
                    return "bathtub";
                case Data.Models.FeatureType.SafeDepositBox:
                    return "safe";
                case Data.Models.FeatureType.TV:
                    return "tv";
                case Data.Models.FeatureType.HairDryer:
                    return "hair_dryer";
                case Data.Models.FeatureType.HotTub:
                    return "jacuzzi";
                case Data.Models.FeatureType.ClothingIron:
                    return "iron";
                case Data.Models.FeatureType.Balcony:
                    return "patio_or_belcony";
                case Data.Models.FeatureType.Refrigerator:
                    return "refrigerator";
                case Data.Models.FeatureType.Desk:
                    return "laptop_friendly_workspace";
                case Data.Models.FeatureType.Ironingfacilities:
                    return "iron";
                case Data.Models.FeatureType.Fan:
                    return "portable_fans";
                case Data.Models.FeatureType.Toilet:
                    return "essentials";
                case Data.Models.FeatureType.Microwave:
                    return "microwave";
                case Data.Models.FeatureType.Dishwasher:
                    return "dishwasher";
                case Data.Models.FeatureType.Washingmachine:
                    return "washer";
                case Data.Models.FeatureType.Video:
                    return "record_player";
                case Data.Models.FeatureType.VideoGames:
                    return "game_console";
                case Data.Models.FeatureType.Patio:
                    return "patio_or_belcony";
                case Data.Models.FeatureType.Bathroom:
                    return "";
                case Data.Models.FeatureType.Extralongbeds:
                    return "";
                case Data.Models.FeatureType.Heating:
                    return "heating";
                case Data.Models.FeatureType.Slippers:
                    return "slippers";
                case Data.Models.FeatureType.Kitchen:
                    return "kitchen";
                case Data.Models.FeatureType.BathorShower:
                    return "";
                case Data.Models.FeatureType.Fireplace:
                    return "fireplace";
                case Data.Models.FeatureType.AdditionalToilet:
                    return "";
                case Data.Models.FeatureType.InterconnectingRoomsavailable:
                    return "";
                case Data.Models.FeatureType.FlatscreenTV:
                    return "tv";
                case Data.Models.FeatureType.PrivateEntrance:
                    return "private_entrance";
                case Data.Models.FeatureType.DiningArea:
                    return "dining_table";
                case Data.Models.FeatureType.ElectricKettle:
                    return "hot_water_kettle";
                case Data.Models.FeatureType.MosquitoNet:
                    return "mosquito_net";
                case Data.Models.FeatureType.Sauna:
                    return "sauna";
                case Data.Models.FeatureType.PrivatePool:
                    return "pool";
                case Data.Models.FeatureType.Tumbledryer:
                    return "dryer";
                case Data.Models.FeatureType.WardrobeCloset:
                    return "wardrobe_or_closet";
                case Data.Models.FeatureType.Oven:
                    return "oven";
                case Data.Models.FeatureType.Stove:
                    return "stove";
                case Data.Models.FeatureType.Toaster:
                    return "toaster";
                case Data.Models.FeatureType.Barbecue:
                    return "barbeque_utensils";
                case Data.Models.FeatureType.Bidet:
                    return "bidet";
                case Data.Models.FeatureType.GameConsole:
                    return "game_console";
                case Data.Models.FeatureType.Cleaningproducts:
                    return "cleaning_products";
                case Data.Models.FeatureType.CoffeeMachine:
                    return "coffee_maker";
                case Data.Models.FeatureType.Towels:
                    return "essentials";
                case Data.Models.FeatureType.Linen:
                    return "bed_linens";
                case Data.Models.FeatureType.Childrenhighchair:
                    return "high_chair";
                case Data.Models.FeatureType.Outdoorfurniture:
                    return "outdoor_seating";
                case Data.Models.FeatureType.Outdoordiningarea:
                    return "outdoor_seating";
                case Data.Models.FeatureType.ClothesRack:
                    return "clothes_drying_rack";
                case Data.Models.FeatureType.Clothesdryingrack:
                    return "clothes_drying_rack";
                case Data.Models.FeatureType.Boardgamespuzzles:
                    return "board_games";
                case Data.Models.FeatureType.BookDVDMusiclibraryforchildren:
                    return "childrens_books_and_toys";
                case Data.Models.FeatureType.Babysafetygates:
                    return "stair_gates";
                case Data.Models.FeatureType.Sofabed:
                    return "";
                case Data.Models.FeatureType.toiletwithgrabrails:
                    return "grab_rails_in_toilet";
                case Data.Models.FeatureType.rollinshower:
                    return "rollin_shower";
                case Data.Models.FeatureType.showerchair:
                    return "shower_chair";
                case Data.Models.FeatureType.shampoo:
                    return "shampoo";
                case Data.Models.FeatureType.conditioner:
                    return "conditioner";
                case Data.Models.FeatureType.bodysoap:
                    return "body_soap";
                case Data.Models.FeatureType.Lockers:
                    return "lockbox";
                case Data.Models.FeatureType.Firealarmsorsmokedetectors:
                    return "smoke_detector";
                case Data.Models.FeatureType.Fireextinguishers:
                    return "fire_extinguisher";
                case Data.Models.FeatureType.Carbonmonoxidedetector:
                    return "carbon_monoxide_detector";
                case Data.Models.FeatureType.WIFI:
                    return "wireless_internet";
                // Any FeatureType without a case lands here and yields an empty string rather than
                // an exception, so a missing mapping is not reported.
                default:
                    return "";
            }
        }
        /// <summary>
        /// Amenities are held as an ExpandoObject, whose members are added by name at runtime, so
        /// this class fixes no list of amenity keys.
        /// </summary>
        [DataMember]
        public ExpandoObject amenities { get; set; }
        /// <summary>
        /// Listing identifier as a string; id_str further down is a separate string field, and
        /// nothing in this class keeps the two in step.
        /// </summary>
        [DataMember]
        public string id { get; set; }
        [DataMember]
        public string name { get; set; }
        [DataMember]
        public string property_type_group { get; set; }
        [DataMember]
        public string property_type_category { get; set; }
        [DataMember]
        public string room_type_category { get; set; }
        [DataMember]
        public int bedrooms { get; set; }
        /// <summary>
        /// Bathroom count is a double so fractional values such as 1.5 can be held, unlike the
        /// integer bedrooms and beds.
        /// </summary>
        [DataMember]
        public double bathrooms { get; set; }
        [DataMember]
        public string requested_approval_status_category { get; set; }
        [DataMember]
        public string deactivation_reason { get; set; }
        [DataMember]
        public string deactivation_details { get; set; }
        [DataMember]
        public int beds { get; set; }
        /// <summary>
        /// A string list kept apart from the amenities object, so the two can disagree; nothing
        /// here keeps them aligned.
        /// </summary>
        [DataMember]
        public List<string> amenity_categories { get; set; }
        [DataMember]
        public CheckInOption check_in_option { get; set; }
        /// <summary>
        /// Fields typed object have no fixed structure in this model, so readers must check the
        /// runtime type before use.
        /// </summary>
        [DataMember]
        public object listing_approval_status { get; set; }
        [DataMember]
        public bool has_availability { get; set; }
        [DataMember]
        public object permit_or_tax_id { get; set; }
        [DataMember]
        public string apt { get; set; }
        [DataMember]
        public string street { get; set; }
        [DataMember]
        public string city { get; set; }
        [DataMember]
        public string state { get; set; }
        [DataMember]
        public string zipcode { get; set; }
                
        [DataMember]
        public string country_code { get; set; }

        /// <summary>
        /// Coordinates use decimal, so the latitude and longitude digits are kept exactly rather
        /// than rounded through binary floating point.
        /// </summary>
        [DataMember]
        public decimal lat { get; set; }
        [DataMember]
        public decimal lng { get; set; }
        [DataMember]
        public bool user_defined_location { get; set; }

        [DataMember]
        public string directions { get; set; }
        [DataMember]
        public int person_capacity { get; set; }
        /// <summary>
        /// listing_price is an int in listing_currency, so it holds only whole amounts with no
        /// fractional part.
        /// </summary>
        [DataMember]
        public string listing_currency { get; set; }
        [DataMember]
        public int listing_price { get; set; }
        [DataMember]
        public string synchronization_category { get; set; }
        /// <summary>
        /// Nullable so an absent value stays distinct from an explicit false.
        /// </summary>
        [DataMember]
        public bool? bathroom_shared { get; set; }
        [DataMember]
        public object bathroom_shared_with_category { get; set; }
        [DataMember]
        public object common_spaces_shared { get; set; }
        [DataMember]
        public object common_spaces_shared_with_category { get; set; }
        [DataMember]
        public int total_inventory_count { get; set; }
        [DataMember]
        public object property_external_id { get; set; }
        [DataMember]
        public object listing_nickname { get; set; }
        [DataMember]
        public string tier { get; set; }
        [DataMember]
        public bool display_exact_location_to_guest { get; set; }
        [DataMember]
        public object house_manual { get; set; }
        [DataMember]
        public object wifi_network { get; set; }
        [DataMember]
        public object wifi_password { get; set; }
        [DataMember]
        public object rate_plan_enabled { get; set; }
        [DataMember]
        public object listing_views { get; set; }
        [DataMember]
        public object listing_import_id { get; set; }
        [DataMember]
        public string id_str { get; set; }
    }
}
