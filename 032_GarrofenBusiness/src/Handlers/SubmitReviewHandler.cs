/*
 * Stores a submitted review for a reservation and accommodation, reporting success or failure as a
 * flag and message instead of throwing. It resolves the reservation number to its internal ID and
 * rejects a second review for the same reservation and accommodation. It then copies the review's
 * hide setting, builds the result with its question answers and commits them together.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class SubmitReviewHandler : IHandleAsync<SubmitReview, (bool success, string message)>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ILog _log;

        public SubmitReviewHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<(bool success, string message)> Handle(SubmitReview message)
        {
            try
            {
                // FirstOrDefaultAsync yields 0 when no reservation has this number, which the next
                // check treats as not found.
                int reservationId = await _UnitOfWork.Reservering.FindWhere(r => r.Reserveringnummer == message.Result.ReservationID).Select(r => r.ID).FirstOrDefaultAsync();

                if (reservationId == 0)
                    return (false, "Reservation not found");

                // Synchronous existence check; only one review result is allowed per reservation
                // and accommodation pair.
                if (_UnitOfWork.ReviewResult.AsNoTracking().Any(r => r.ReservationID == reservationId && r.AccommodationID == message.Result.AccommodationID))
                    return (false, "There already exists an review for this reservation and accommodation");

                var hideOnline = await _UnitOfWork.Review.AsNoTracking().Where(r => r.ID == message.Result.ReviewID).Select(r => r.HideNewReviewResult).FirstOrDefaultAsync();

                // A null HideNewReviewResult, or a review ID with no match, gives false, so
                // HideOnline stays false.
                var hideonlineresult = hideOnline == true;

                ReviewResult reviewResult = new ReviewResult();
                reviewResult.AccommodationID = message.Result.AccommodationID;
                reviewResult.ReservationID = reservationId;
                reviewResult.City = message.Result.City;
                reviewResult.DateTime = DateTime.UtcNow;
                reviewResult.Description = message.Result.Description;
                reviewResult.Name = message.Result.Name;
                reviewResult.ReviewID = message.Result.ReviewID;
                reviewResult.Title = message.Result.Title;
                reviewResult.HideOnline = hideonlineresult;

                // Answers are optional; with a null list the review is saved without question
                // results.
                if (message.Result.QuestionResults != null)
                {
                    foreach (var questionResult in message.Result.QuestionResults)
                    {
                        ReviewQuestionResult newResult = new ReviewQuestionResult();
                        newResult.Resultvalue = questionResult.Resultvalue;
                        newResult.ReviewQuestionID = questionResult.ReviewQuestionID;
                        
                        // Adding answers to the parent's collection lets one commit insert them
                        // together with the review result.
                        reviewResult.QuestionResults.Add(newResult);
                    }
                }

                _UnitOfWork.ReviewResult.Add(reviewResult);
                await _UnitOfWork.CommitAsync();
                return (true, "OK");
            }
            catch (Exception e)
            {
                // Any failure, including database errors from the commit, is logged as fatal, and
                // its message is returned as the failure text.
                _log.Fatal(e.Message, e);
                return (false, e.Message);
            }
        }
    }
}
