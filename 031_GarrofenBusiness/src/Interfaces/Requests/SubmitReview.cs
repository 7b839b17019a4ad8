using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;

namespace Garrofen.Business.Interfaces.Requests
{
    /// <summary>
    /// This responds with a boolean determining a succesfull commit, and an extra parameter with additional details (linking).
    /// </summary>

    public class SubmitReview : IRespondWith<(bool,string)> 
    {
        /// <summary>
        /// The answer is a tuple of a success flag and a detail string.
        /// </summary>
        public ReviewResult Result { get; set; }
    }
}
