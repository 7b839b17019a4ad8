namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// Placeholder voor de bezettingsgraad van een item
    /// </summary>
    public class BezettingsGraadItem : BezettingsgraadBase
    {
    }
}
