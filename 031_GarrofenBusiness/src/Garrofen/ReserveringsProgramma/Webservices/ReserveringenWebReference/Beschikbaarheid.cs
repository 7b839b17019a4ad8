/*
 * Serializable availability record. Eight private backing fields, each marked OptionalField, are
 * exposed through public properties marked DataMember, followed by two auto-properties and two
 * nested enums. Each setter compares the incoming value with Equals and stores it only when it
 * differs. For the int, bool and enum members this acts like a plain assignment; Datum is the
 * exception, explained at its setter. Nothing checks ranges, so any int, and any int cast to the
 * enum type, is accepted.
 */
namespace Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference {
    using System;
    using System.Runtime.Serialization;


    public class Beschikbaarheid {
        
        /// <summary>
        /// OptionalField lets formatter-based deserialization accept a stream that lacks this
        /// field, which leaves the type default, here 0.
        /// </summary>
        [System.Runtime.Serialization.OptionalField()]
        private int AccommodatieField;
        
        [System.Runtime.Serialization.OptionalField()]
        private int AccommodatieLocalIDField;
        
        [System.Runtime.Serialization.OptionalField()]
        private int AccountField;
        
        [System.Runtime.Serialization.OptionalField()]
        private int BeschikbaarField;
        
        /// <summary>
        /// Typed BeschikbaarHeidEnum, which is declared outside this class and is a different type
        /// from the two nested enums at the end.
        /// </summary>
        [System.Runtime.Serialization.OptionalField()]
        private BeschikbaarHeidEnum BeschikbaarEnumField;
        
        /// <summary>
        /// Keeps default(DateTime), which is DateTime.MinValue, when it is absent on
        /// deserialization.
        /// </summary>
        [System.Runtime.Serialization.OptionalField()]
        private System.DateTime DatumField;
        
        [System.Runtime.Serialization.OptionalField()]
        private int IDField;
        
        [System.Runtime.Serialization.OptionalField()]
        private bool IsAankomstdagField;
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int Accommodatie {
            get {
                return this.AccommodatieField;
            }
            set {
                if ((this.AccommodatieField.Equals(value) != true)) {
                    this.AccommodatieField = value;
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int AccommodatieLocalID {
            get {
                return this.AccommodatieLocalIDField;
            }
            set {
                if ((this.AccommodatieLocalIDField.Equals(value) != true)) {
                    this.AccommodatieLocalIDField = value;
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int Account {
            get {
                return this.AccountField;
            }
            set {
                if ((this.AccountField.Equals(value) != true)) {
                    this.AccountField = value;
                }
            }
        }
        
        /// <summary>
        /// A plain int, not an enum. The nested enums below name two of its values, so a comparison
        /// needs a cast, for example Beschikbaar == (int)BeschikbaarheidType.NoArrival.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int Beschikbaar {
            get {
                return this.BeschikbaarField;
            }
            set {
                if ((this.BeschikbaarField.Equals(value) != true)) {
                    this.BeschikbaarField = value;
                }
            }
        }
        
        /// <summary>
        /// Stored apart from Beschikbaar, and neither setter updates the other, so the two values
        /// can disagree.
        /// </summary>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public BeschikbaarHeidEnum BeschikbaarEnum {
            get {
                return this.BeschikbaarEnumField;
            }
            set {
                if ((this.BeschikbaarEnumField.Equals(value) != true)) {
                    this.BeschikbaarEnumField = value;
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.DateTime Datum {
            get {
                return this.DatumField;
            }
            set {
                // DateTime.Equals compares ticks and ignores Kind. Assigning a Utc value with the
                // same ticks as a stored Local value is therefore skipped, and the old Kind
                // remains.
                if ((this.DatumField.Equals(value) != true)) {
                    this.DatumField = value;
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int ID {
            get {
                return this.IDField;
            }
            set {
                if ((this.IDField.Equals(value) != true)) {
                    this.IDField = value;
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool IsAankomstdag {
            get {
                return this.IsAankomstdagField;
            }
            set {
                if ((this.IsAankomstdagField.Equals(value) != true)) {
                    this.IsAankomstdagField = value;
                }
            }
        }

        /// <summary>
        /// Inidicate how many consecutive hours are available
        /// </summary>
        public int VrijeUren
        {
            // Auto-property: it has no explicit backing field and no serialization attribute,
            // unlike the members above.
            get;
            set;
        }

        /// <summary>
        /// IsFout is also an auto-property without attributes and is false by default.
        /// </summary>
        public bool IsFout{get;set;}
    
        /// <summary>
        /// The two values of Beschikbaar (numbered as BeschikbaarHeidEnum) that do not count as a
        /// free unit, as 030's CubilisBeheerController names them: 2 (Aankomst) and 3
        /// (Gereserveerd). 032's UpdateAvailabilityHelper counts 0, 1 and 4 as free.
        /// </summary>
        public enum BeschikbaarheidType
        {
            /// <summary>
            /// Nested in Beschikbaarheid, so other code writes
            /// Beschikbaarheid.BeschikbaarheidType.NoArrival.
            /// </summary>
            NoArrival = 2,
            Reserveerbaar = 3,
        }

        /// <summary>
        /// The same two values as 030's SmartHotelBeheerController names them.
        /// </summary>
        public enum BeschikbaarheidsCodes
        {
            /// <summary>
            /// Holds the same numbers as BeschikbaarheidType, so
            /// (BeschikbaarheidsCodes)(int)BeschikbaarheidType.NoArrival gives Block. The two enums
            /// convert to each other only through int.
            /// </summary>
            Block = 2,
            NotAvl = 3,
        }
    }
}
