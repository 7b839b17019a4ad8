/*
 * Declares an asynchronous call that takes a Taak and yields a TaskResult.
 */
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IProvideTaskexecutor
{
    Task<TaskResult> ExecuteTask(Taak task);
}
