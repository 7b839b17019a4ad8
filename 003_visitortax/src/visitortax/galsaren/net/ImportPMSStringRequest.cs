namespace visitortax.galsaren.net
{
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class ImportPMSStringRequest
    {
    }
}
