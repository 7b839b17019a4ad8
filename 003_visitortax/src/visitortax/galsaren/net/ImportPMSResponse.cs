/*
 * Reply of the import call as an unwrapped message: its body holds only the answer element.
 */
namespace visitortax.galsaren.net
{
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class ImportPMSResponse
    {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="", Order=0)]
        public answer1 answer;
    }
}
