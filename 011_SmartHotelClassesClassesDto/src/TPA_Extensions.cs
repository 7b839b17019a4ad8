/*
 * Extension block whose properties are all optional children: plain strings become text elements,
 * and the others nest their own types. It is referenced from HotelDescriptiveContent and reuses
 * the HotelInfo and FacilityInfo types found there.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
  	[XmlRoot(ElementName="TPA_Extensions")]
	public class TPA_Extensions {
		/// <summary>
		/// Creates nothing, so every property starts null and an untouched instance serializes as
		/// an empty TPA_Extensions element.
		/// </summary>
		public TPA_Extensions() 
		{
		
		}

		[XmlElement(ElementName="EditRatePlanLOS")] 
		public string EditRatePlanLOS { get; set; } 
		
		/// <summary>
		/// SHRatePlans holds one SHRatePlan, while RatePlans below holds a list of RatePlan.
		/// </summary>
		[XmlElement(ElementName="SHRatePlans")] 
		public SHRatePlans SHRatePlans { get; set; } 
		
		[XmlElement(ElementName="OTA_AdditionalInfo")] 
		public OTA_AdditionalInfo OTA_AdditionalInfo { get; set; } 
		
		[XmlElement(ElementName="SmartHOTEL")] 
		public SmartHOTEL SmartHOTEL { get; set; } 
		
		[XmlElement(ElementName="StateID")] 
		public string StateID { get; set; } 
		
		[XmlElement(ElementName="CountryID")] 
		public string CountryID { get; set; } 
		
		[XmlElement(ElementName="HotelInfo")] 
		public HotelInfo HotelInfo { get; set; } 
		
		[XmlElement(ElementName="FacilityInfo")] 
		public FacilityInfo FacilityInfo { get; set; } 
		
		[XmlElement(ElementName="RatePlans")] 
		public RatePlans RatePlans { get; set; } 
		
		[XmlElement(ElementName="RatePlanGroups")] 
		public RatePlanGroups RatePlanGroups { get; set; } 
		
		[XmlElement(ElementName="ServiceExtension")] 
		public ServiceExtension ServiceExtension { get; set; } 
		
		[XmlElement(ElementName="ReservationRetrievalPropertyType")] 
		public string ReservationRetrievalPropertyType { get; set; } 
		
		[XmlElement(ElementName="UpdateRnAForVirtualProperties")] 
		public string UpdateRnAForVirtualProperties { get; set; } 
	}
}
