using System;
using System.ComponentModel;

namespace DevExpress.Data
{
    /// <summary>Stands for a row that an asynchronous source has not loaded yet.</summary>
    public sealed class NotLoadedObject
    {
    }
}
