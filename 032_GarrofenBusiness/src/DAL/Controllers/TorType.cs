namespace DAL.Controllers
{
    /// <summary>
    /// The tourist-office systems an accommodation's TorType links to over XML-RPC, with the
    /// stored values 030's TorBeheerController tests (1 Ameland, 2 Schiermonnikoog, 3 Terschelling).
    /// </summary>
    public enum TorType
    {
        VVVAmeland = 1,
        VVVSchiermonnikoog = 2,
        VVVTerschelling = 3
    }
}
