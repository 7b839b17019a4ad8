namespace Garrofen.Services.DbModel
{
    /// <summary>
    /// The user type
    /// </summary>
    public enum UserType
    {
        /// <summary>
        /// Values are explicit so stored integers stay stable if members are reordered.
        /// </summary>
        None = 0,
        Admin = 1,
        Owner = 2,
        User = 3,
        /// <summary>
        /// The users of the reservation program (not owners), as 032's EditAccountHandler names them.
        /// </summary>
        ReserveringUsers = User
    }
}
