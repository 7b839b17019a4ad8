/*
 * Defines the message for an authenticated POST to /ParkSettings, which can carry a single
 * ParkSettings object, a list of them, or both, and expects a ParkSettingsResponse.
 */
namespace Garrofen.OTA.Classes {
	using System.Collections.Generic;
	using System.Runtime.Serialization;
	using ServiceStack;
	using Garrofen.Messaging.Interfaces;
	using Garrofen.OTA.Classes.Definitions;
	using Garrofen.OTA.Classes.Interfaces;
	
	
	[Authenticate()]
	[DataContract()]
	[Api()]
	[Route(@"/ParkSettings", @"POST")]
	public class ParkSettingsRequest : IReturnThis<ParkSettingsResponse>, IReturn<ParkSettingsResponse>, IRespondWith<ParkSettingsResponse> {
		
		[DataMember()]
		public ParkSettings ParkSettings {
			get;
			set;
		}
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.ParkSettings> ParkSettingsList {
			get;
			set;
		}
		
		/// <summary>
		/// Only the list is pre-filled; the single ParkSettings property stays null unless a caller
		/// or the payload sets it.
		/// </summary>
		public ParkSettingsRequest() {
			this.ParkSettingsList = new List<Garrofen.OTA.Classes.Definitions.ParkSettings>();
		}
	}
}
