/*
 * Runs sync jobs; Keyplan, StEnD, Facility2 and TapKey return a Task, while Hcontrol and Cat are
 * blocking.
 */
using Garrofen.Dto;
using System;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface ITDToolsController : IDisposable
    {
        Task SyncKeyplan();
        void SyncHcontrol();
        void SyncCat();
        Task SyncStEnD();
        Task SyncFacility2();
        Task SyncTapKey(string ownerAccountId);
    }
}
