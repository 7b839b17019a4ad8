namespace visitortax.galsaren.net
{
    /// <summary>
    /// Part of the visitor-tax service contract that this program neither fills nor reads; its content is read past.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    public partial class gemeindeBetriebGastartlistGastart
    {
    }
}
