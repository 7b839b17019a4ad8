/*
 * Generates Taak lists for an optional task id, with an overload that takes saveTasks, and
 * executes tasks for an optional task id.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces;

public interface ITaskController : IDisposable
{
    Task<List<Taak>> GenerateTasks(int? taskId);

    Task<List<Taak>> GenerateTasks(int? taskId, bool saveTasks);

    Task ExecuteTasks(int? taskId);
}
