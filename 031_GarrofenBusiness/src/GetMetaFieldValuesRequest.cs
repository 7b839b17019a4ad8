/*
 * Asks for string values for one MetaFieldType, with a free-text SearchTerm.
 */
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business
{
    public class GetMetaFieldValuesRequest : IRespondWith<IEnumerable<string>>
    {
        public string SearchTerm { get; set; }

        public MetaFieldType Type { get; set; }
    }
}
