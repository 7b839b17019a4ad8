/*
 * Turns task generation and execution calls into requests for the injected dispatcher and awaits
 * each one. The nullable taskId is passed through unchanged, so its meaning when null is decided
 * by the request handlers. Disposing the controller also disposes the dispatcher.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;

namespace Garrofen.Business
{
    public class TaskController : BusinessController, ITaskController
    {
        private readonly IDispatcher _dispatcher;

        public TaskController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }
        
        public async Task ExecuteTasks(int? taskId)
        {
            await _dispatcher.DispatchAsync(new ExecuteTasksRequest(taskId));
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Leaves SaveTasks as GenerateTasksRequest sets it; the overload below sets it explicitly.
        /// </summary>
        public async Task<List<Taak>> GenerateTasks(int? taskId)
        {
            return await _dispatcher.DispatchWithResultAsync(new GenerateTasksRequest(taskId));
        }

        public async Task<List<Taak>> GenerateTasks(int? taskId, bool saveTasks)
        {
            return await _dispatcher.DispatchWithResultAsync(new GenerateTasksRequest(taskId) { SaveTasks = saveTasks });
        }
    }
}
