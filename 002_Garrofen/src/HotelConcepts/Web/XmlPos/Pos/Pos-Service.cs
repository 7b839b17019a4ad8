using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Runtime.Serialization;
using System.Xml.Serialization;
using HotelConcepts.Web.XmlPos.DataContracts;
using HotelConcepts.Web.XmlPos.Pos;

namespace HotelConcepts.Web.XmlPos.Pos
{
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[XmlIncludeAttribute(typeof(CheckinRoomRequest))]
	[XmlIncludeAttribute(typeof(ChargeRoomRequest))]
	[XmlIncludeAttribute(typeof(RoomdetailsRequest))]
	[XmlIncludeAttribute(typeof(VerifyRoomRequest))]
	[XmlTypeAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.Pos")]
	public class XmlPosRequest {
	}

	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable]
	[DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[XmlIncludeAttribute(typeof(CheckinRoomResponse))]
	[XmlIncludeAttribute(typeof(ChargeRoomResponse))]
	[XmlIncludeAttribute(typeof(RoomDetailsResponse))]
	[XmlIncludeAttribute(typeof(VerifyRoomResponse))]
	[XmlIncludeAttribute(typeof(GetVersionResponse))]
	[XmlIncludeAttribute(typeof(AuthenticationResponse))]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.Pos")]
	public class XmlPosResponse {
		/// <remarks/>
		[DataMemberAttribute()]
		public ErrorInfo ErrorInfo {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public bool Success {get; set;}
	}
}
namespace HotelConcepts.Web.XmlPos.DataContracts {
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class Authentication {
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true)]
		public string Token {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class AuthenticationRequest {
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true)]
		public string HotelCode {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true)]
		public string PassWord {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string SubscriptionId {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true)]
		public string UserName {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string Version {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class AuthenticationResponse : XmlPosResponse {
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string Token {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public System.DateTime UTCExpirationDate {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class ChargeRoomRequest : XmlPosRequest {
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true)]
		public string ReservationNumber {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true)]
		public string TicketNumber {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=2)]
		public string ChargeType {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=3)]
		public string Batch {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true, Order=4)]
		public string RevenueCenter {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true, Order=5)]
		public System.DateTime PosDate {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=6)]
		public string TableNumber {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=7)]
		public int Covers {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=8)]
		public string Waiter {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=9)]
		public bool IsVoid {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=10)]
		public string VoidReason {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true, Order=11)]
		public TicketDetail[] TicketDetails {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=12)]
		public string CopyTicket {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class ChargeRoomResponse : XmlPosResponse {
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string ReservationNumber {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string TicketNumber {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public int TransactionNumber {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class CheckinRoomRequest : XmlPosRequest {
		
		/// <remarks/>
		[DataMemberAttribute()]
		public System.DateTime CheckinDateTime {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true)]
		public string ReservationNumber {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class CheckinRoomResponse : XmlPosResponse {
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string ReservationNumber {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class ErrorInfo {
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string ErrorMessage {get; set;}
	}

	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class GetVersionResponse : XmlPosResponse {
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string ServiceVersion {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class Guest {
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string Country {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string FirstName {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string LastName {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string Title {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class Reservation {
		
		/// <remarks/>
		[DataMemberAttribute()]
		public int CreditLimit {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public Guest[] Guests {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public bool HasMessageWaiting {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public bool IsChargeAllowed {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string ReservationNumber {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string RoomNumber {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class RoomdetailsRequest : XmlPosRequest {
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true)]
		public string ReservationNumber {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class RoomDetailsResponse : XmlPosResponse {
		
		/// <remarks/>
		[DataMemberAttribute()]
		public int Adult {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public System.DateTime Arrival {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public int Baby {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string BeveragePreference {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string BreakFast {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public int BreakFastPriceLevel {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public int Child {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public System.DateTime Departure {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string DietInfo {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string Dinner {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public int DinnerPriceLevel {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string FoodPreference {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public bool HasBreakFast {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public bool HasDinner {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public bool HasLunch {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public System.Nullable<System.DateTime> LastDeparture {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string Lunch {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public int LunchPriceLevel {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public System.Nullable<System.DateTime> NextArrival {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string Remarks {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string ReservationNumber {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public int StayCount {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute()]
		public string VipCode {get; set;}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Name="TicketDetail", Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class TicketDetail {
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true)]
		public int Quantity {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true, Order=1)]
		public int Amount {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true, Order=2)]
		public string RevenueGroup {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=3)]
		public string RevenuePeriod {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=4)]
		public string Description {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=5)]
		public string RevenueCenter {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(Order=6)]
		public string PLU {get; set;}
		
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class VerifyRoomRequest : XmlPosRequest {
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true)]
		public VerifyRoomRequest.RoomVerifyType VerifyType {get; set;}
		
		/// <remarks/>
		[DataMemberAttribute(IsRequired=true)]
		public string VerifyValue {get; set;}

		/// <remarks/>
		[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
		[Serializable()]
		[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
		public enum RoomVerifyType {
			
			/// <remarks/>
			[EnumMemberAttribute()]
			RoomNumber,
			
			/// <remarks/>
			[EnumMemberAttribute()]
			ReservationNumber,
			
			/// <remarks/>
			[EnumMemberAttribute()]
			AccountNumber,
			
			/// <remarks/>
			[EnumMemberAttribute()]
			Name,
			
			/// <remarks/>
			[EnumMemberAttribute()]
			CashAccount,
			
			/// <remarks/>
			[EnumMemberAttribute()]
			AccessID,
		}
	}
	
	/// <remarks/>
	[GeneratedCodeAttribute("wsdl", "4.6.1055.0")]
	[Serializable()]
    [DebuggerStepThrough]
	[DesignerCategoryAttribute("code")]
	[DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/HotelConcepts.Web.XmlPos.DataContracts")]
	public class VerifyRoomResponse : XmlPosResponse {
		
		/// <remarks/>
		[DataMemberAttribute()]
		public Reservation[] Reservations {get; set;}
	}
}
