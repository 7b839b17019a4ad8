/*
 * Turns a stored task into work by choosing a request type from its TaakSoort and sending it
 * through an IDispatcher, then returns the handler's TaskResult. Each call creates its own child
 * container and resolves the dispatcher from it, so both last for one task only. Task kinds
 * without a case, and EmailDowngrade, get a new TaskResult without any dispatch.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;
using System.Threading.Tasks;
using Unity;

namespace Garrofen.Business.Helpers
{
    public class ProvideTaskexecutor : IProvideTaskexecutor
    {
        /// <summary>
        /// Root container from the constructor; every ExecuteTask call makes a child of it and
        /// resolves nothing from the root itself.
        /// </summary>
        private readonly IUnityContainer _container;

        public ProvideTaskexecutor(IUnityContainer container)
        {
            _container = container;
        }

        public async Task<TaskResult> ExecuteTask(Data.Models.Taak task)
        {
            // The using blocks dispose the dispatcher and then the child container when control
            // leaves them, including through the early returns inside the switch.
            using (var container = _container.CreateChildContainer())
            {
                using (var _dispatcher = container.Resolve<IDispatcher>())
                {
                    switch (task.TaakSoort)
                    {
                        // Nothing is sent for this kind; the caller just gets a new TaskResult.
                        case Data.Models.TaakSoort.EmailDowngrade:
                            return new TaskResult();
                        case Data.Models.TaakSoort.EmailContract:
                            var result = await _dispatcher.DispatchWithResultAsync<TaskResult>(new SendBriefRequest { Task = task });
                            return result;
                        case Data.Models.TaakSoort.EmailOption:
                            // Three task kinds share SendReportRequest and differ only in
                            // SendType: Option here, then CancelReservation and IncompleteOptions
                            // below.
                            var result2 = await _dispatcher.DispatchWithResultAsync<TaskResult>(new SendReportRequest { Task = task, SendType = SendType.Option });
                            return result2;

                        case Data.Models.TaakSoort.EmailCancel:
                            var result3 = await _dispatcher.DispatchWithResultAsync<TaskResult>(new SendReportRequest { Task = task, SendType = SendType.CancelReservation });
                            return result3;
                        case Data.Models.TaakSoort.EmailIncompleteOptions:
                            var result4 = await _dispatcher.DispatchWithResultAsync<TaskResult>(new SendReportRequest { Task = task, SendType = SendType.IncompleteOptions });
                            return result4;
                        case Data.Models.TaakSoort.EmailOptionExpire:
                            var result5 = await _dispatcher.DispatchWithResultAsync<TaskResult>(new SendConfirmationRequest { Task = task });
                            return result5;
                        case Data.Models.TaakSoort.EmailAlterationForCustomer:
                            var result6 = await _dispatcher.DispatchWithResultAsync<TaskResult>(new SendInvoiceRequest { Task = task });
                            return result6;
                        case Data.Models.TaakSoort.RemoveOption:
                            // Uses the synchronous DispatchWithResult with no await, unlike the
                            // other cases.
                            var result7 = _dispatcher.DispatchWithResult<TaskResult>(new RemoveOptionRequest { Task = task });
                            return result7; 
                        default: break;
                    };
                }
            }
            // Reached only through the default branch.
            return new TaskResult();
        }
    }
}
