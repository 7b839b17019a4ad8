namespace Garrofen.Gateways
{
    /// <summary>
    /// Body of the Facility2 notification-status answer.
    /// </summary>
    public class Response
    {
        public ResponseResult Result { get; set; }
    }
}
