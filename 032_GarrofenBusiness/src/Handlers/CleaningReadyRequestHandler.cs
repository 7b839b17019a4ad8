/*
 * Marks an accommodation as cleaned by setting its header colour, finds the accommodation through
 * a fragment of its HcontrolEmail, and saves the change at once.
 */
using System;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Drawing;
using System.Linq;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.Data.Models;


namespace Garrofen.Business.Handlers
{
    public class CleaningReadyRequestHandler : IHandle<CleaningReadyRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        /// <summary>
        /// The colour is kept as the packed ARGB int that ColorHeader stores.
        /// </summary>
        private int CleanObject = Color.MediumSeaGreen.ToArgb();
        public CleaningReadyRequestHandler( IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public void Handle(CleaningReadyRequest message)
        {
            var account = _unitOfWork.Accommodatie.FindWhere(a => a.HcontrolEmail.Contains(message.Emailhcontrol)).FirstOrDefault();
            // When no accommodation contains the email text, nothing is written.
            if (account != null)
            {
                account.ColorHeader = CleanObject;
                _unitOfWork.Accommodatie.Update(account);
                _unitOfWork.Commit();
            }
           
        }
    }
}
