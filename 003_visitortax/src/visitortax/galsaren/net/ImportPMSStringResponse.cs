/*
 * Reply of the string import call, unwrapped, so the answer element is itself the message body.
 */
namespace visitortax.galsaren.net
{
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class ImportPMSStringResponse
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="", Order=0)]
        public answer answer;
    }
}
