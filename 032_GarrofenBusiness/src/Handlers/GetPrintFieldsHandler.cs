/*
 * Returns every PrintField record as a new list. FindAll is called synchronously, with no
 * filtering, ordering or caching.
 */
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetPrintFieldsHandler : IHandle<GetPrintFields, List<PrintField>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private string _key;

        public GetPrintFieldsHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        public List<PrintField> Handle(GetPrintFields message)
        {
            // ToList runs the query on each call, so every request reads the current table.
            return _UnitOfWork.PrintField.FindAll().ToList();
        }
    }
}
