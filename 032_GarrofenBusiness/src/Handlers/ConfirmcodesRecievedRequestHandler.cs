/*
 * Records when codes were confirmed as received for an accommodation, located by a fragment of its
 * HcontrolEmail, and commits straight away.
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
    public class ConfirmcodesRecievedRequestHandler : IHandle<ConfirmcodesRecievedRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private int CleanObject = Color.MediumSeaGreen.ToArgb();
        public ConfirmcodesRecievedRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public void Handle(ConfirmcodesRecievedRequest message)
        {
            // Only the first accommodation whose email contains the text is updated. With no
            // match, the request does nothing.
            var account = _unitOfWork.Accommodatie.FindWhere(a => a.HcontrolEmail.Contains(message.Emailhcontrol)).FirstOrDefault();
            
            if (account != null)
            {
                // The time is stored in UTC, not local time.
                account.HControlReceivedOn = DateTime.UtcNow;
                _unitOfWork.Accommodatie.Update(account);
                _unitOfWork.Commit();
            }

        }
    }
}
