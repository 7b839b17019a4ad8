/*
 * Defines the commands the controller can encode and the numeric result codes found in a reply.
 * GetMessage maps each command to a letter, and CheckIn casts the parsed code to HotekResponse.
 */
namespace Hotek
{
    public enum HotekCommand
    {
        CheckOut = 0,
        ReadCard = 1,
        CheckIn = 2,
        CheckOutCheckIn = 3
    }
    public enum HotekResponse
    {
        Successful = 0,
        UnconfirmedError = 1,
        WrongDestinationAddress = 2,
        InvalidCommandCode = 3,
        RoomIsOccupied = 4,
        WrongCOMMorEncoderBusy = 5,
        InvalidRoomNnumber = 6,
        KeyCodeAlreadyExits = 7,
        EncoderTimeOut = 8,
        UnknownError = 9,
        InvalidTime = 10,
        ClientEndNotConnected = 11,
        WrongCommunicationFromTheClientEnd = 12
    }
}
