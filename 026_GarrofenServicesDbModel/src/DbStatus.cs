namespace Garrofen.Services.DbModel
{
    /// <summary>
    /// Members are numbered 0, 1, 2 in this order and stored as integers; insert new ones only at
    /// the end.
    /// </summary>
    public enum DbStatus
    {
        /// <summary>
        /// Database doet niks
        /// </summary>
        Waiting,

        /// <summary>
        /// Database wordt aangemaakt
        /// </summary>
        Creating,

        /// <summary>
        /// Database is klaar, het mag zeker een couple seconden duren voor dit er is.
        /// </summary>
        Ready
    }
}
