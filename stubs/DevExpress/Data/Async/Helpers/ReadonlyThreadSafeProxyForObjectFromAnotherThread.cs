/*
 * Holds only the row it was given.
 */
using System;
using System.ComponentModel;

namespace DevExpress.Data.Async.Helpers
{
    /// <summary>Wraps a row loaded on another thread.</summary>
    public class ReadonlyThreadSafeProxyForObjectFromAnotherThread
    {
        public ReadonlyThreadSafeProxyForObjectFromAnotherThread(object originalRow) { OriginalRow = originalRow; }
        public object OriginalRow { get; private set; }
    }
}
