/*
 * Declares an abstract disposable base whose subclasses must supply Dispose.
 */
using System;

namespace Garrofen.Business
{
    public abstract class BusinessController : IDisposable
    {
        public abstract void Dispose();

        public BusinessController()
        {
        }
    }
}
