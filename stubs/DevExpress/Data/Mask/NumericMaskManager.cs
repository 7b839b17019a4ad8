using System;
using System.ComponentModel;

namespace DevExpress.Data.Mask
{
    /// <summary>Mask kind for numeric input (editors read it from their mask settings).</summary>
    public class NumericMaskManager
    {
    }
}
