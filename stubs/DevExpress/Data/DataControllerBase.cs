using System;
using System.ComponentModel;

namespace DevExpress.Data
{
    /// <summary>The data layer behind a data control.</summary>
    public class DataControllerBase
    {
    }
}
