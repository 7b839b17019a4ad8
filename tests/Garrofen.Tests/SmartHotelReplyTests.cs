using SmartHotelClasses.Classes;
using SmartHotelClasses.Classes.Dto;
using Xunit;

namespace Garrofen.Tests
{
    public class SmartHotelReplyTests
    {
        private const string Reply =
            "<OTA_ResRetrieveRS TimeStamp=\"2026-07-01T10:00:00\"><ReservationsList><HotelReservation>" +
            "<UniqueID ID=\"U-9\" />" +
            "<RoomStays><RoomStay><RoomTypes><RoomType RoomTypeCode=\"CH4\" /></RoomTypes>" +
            "<TimeSpan Start=\"2026-07-10\" End=\"2026-07-17\" /><Total AmountAfterTax=\"700.00\" CurrencyCode=\"EUR\" />" +
            "<ResGuestRPHs><ResGuestRPH RPH=\"1\" /><ResGuestRPH RPH=\"2\" /></ResGuestRPHs></RoomStay></RoomStays>" +
            "<ResGlobalInfo><HotelReservationIDs><HotelReservationID ResID_Type=\"14\" ResID_Value=\"A1\" />" +
            "<HotelReservationID ResID_Type=\"5\" ResID_Value=\"B2\" /></HotelReservationIDs></ResGlobalInfo>" +
            "</HotelReservation></ReservationsList></OTA_ResRetrieveRS>";

        [Fact]
        public void RetrievedReservationReadsRoomsGuestsAndPrefersTheType5Id()
        {
            var rs = Helper.XmlDeserializeFromString<OTA_ResRetrieveRS>(Reply);

            var reservation = Assert.Single(rs.ReservationsList.HotelReservation);
            Assert.Equal("B2", reservation.ResGlobalInfo.HotelReservationIDs.GetReservationId());
            Assert.Equal("U-9", reservation.UniqueID.ID);
            var room = Assert.Single(reservation.RoomStays.RoomStay);
            Assert.Equal("CH4", room.RoomTypes.RoomType.RoomTypeCode);
            Assert.Equal("2026-07-17", room.TimeSpan.End);
            Assert.Equal("700.00", room.Total.AmountAfterTax);
            Assert.Equal(2, room.ResGuestRPHs.ResGuestRPH.Count);
            Assert.Equal("2026-07-01T10:00:00", rs.TimeStamp);
        }
    }
}
