/*
 * Declares Guest, a serializable record of a person's identity, address, contact, banking and
 * account fields. It also declares GuestsResponse, a BaseResponse subtype with no extra members.
 * Guest has no logic: nullable members may be left null, and bool members are false when unset.
 * FullName and the separate Title, Firstname, MiddleName and Lastname members sit side by side,
 * and nothing in this class keeps them consistent.
 */
namespace Garrofen.OTA.Classes.Definitions
{
    using System;
    using System.Runtime.Serialization;
    using Messaging;

    [DataContract]
    public class Guest
    {
        /// <summary>
        /// Id is a nullable int, so a Guest without an id is null rather than 0.
        /// </summary>
        [DataMember]
        public int? Id { get; set; }
        [DataMember]
        public string LanguageId { get; set; }
        [DataMember]
        public string CountryId { get; set; }                
        [DataMember]
        public string FullName { get; set; }
        /// <summary>
        /// Street, Housenumber and HousenumberAddon exist beside Adress and Adress2. The class does
        /// not derive any of these from the others.
        /// </summary>
        [DataMember]
        public string Street { get; set; }
        [DataMember]
        public string Housenumber { get; set; }
        [DataMember]
        public string HousenumberAddon { get; set; }
        [DataMember]
        public string Adress { get; set; }
        [DataMember]
        public string Adress2 { get; set; }
        [DataMember]
        public string ZipCode { get; set; }
        [DataMember]
        public string City { get; set; }
        [DataMember]
        public string BankAccountName { get; set; }
        [DataMember]
        public string Code { get; set; }
        [DataMember]
        public string Phone { get; set; }
        /// <summary>
        /// Cell phone
        /// </summary>        
        [DataMember]
        public string Mobile { get; set; }
        [DataMember]
        public string Fax { get; set; }
        [DataMember]
        public string Email { get; set; }
        [DataMember]
        public string VatNumber { get; set; }
        /// <summary>
        /// Five free-text string members with no fixed meaning in this class.
        /// </summary>
        [DataMember]
        public string FreeField1 { get; set; }
        [DataMember]
        public string FreeField2 { get; set; }
        [DataMember]
        public string FreeField3 { get; set; }
        [DataMember]
        public string FreeField4 { get; set; }
        [DataMember]
        public string FreeField5 { get; set; }
        [DataMember]
        public string IBAN { get; set; }
        [DataMember]
        public string BIC { get; set; }
        /// <summary>
        /// These Nullable members can be absent, so readers check HasValue before using
        /// CustomerType, Commission, OwnUseDays or OwnUseDiscount.
        /// </summary>
        [DataMember]
        public Nullable<int> CustomerType { get; set; }
        [DataMember]
        public Nullable<decimal> Commission { get; set; }
        [DataMember]
        public Nullable<int> OwnUseDays { get; set; }
        [DataMember]
        public Nullable<decimal> OwnUseDiscount { get; set; }
        [DataMember]
        public string Email2 { get; set; }
        /// <summary>
        /// A nullable DateTime rather than a flag, so readers test HasValue.
        /// </summary>
        [DataMember]
        public Nullable<DateTime> IsDeleted { get; set; }
        [DataMember]
        public Nullable<bool> OwnerCanSeeRevenue { get; set; }
        [DataMember]
        public string Title { get; set; }
        [DataMember]
        public string Firstname { get; set; }
        [DataMember]
        public string Lastname { get; set; }
        [DataMember]
        public string MiddleName { get; set; }
        [DataMember]
        public string Company { get; set; }          
        [DataMember]
        public bool CanMail { get; set; }
        [DataMember]
        public string Alert { get; set; }
        [DataMember]
        public bool NeedsPersonalData { get; set; }
        [DataMember]
        public Nullable<System.DateTime> CreatedOn { get; set; }
        [DataMember]
        public string Openid { get; set; }
        /// <summary>
        /// EmailVerified and EmailVerificationCode are independent members, and this class does not
        /// clear the code when the flag is set.
        /// </summary>
        [DataMember]
        public bool EmailVerified { get; set; }
        [DataMember]
        public string EmailVerificationCode { get; set; }
    }

    [DataContract]
    public class GuestsResponse : BaseResponse
    {
    }
}
