using System;
using System.ComponentModel;

namespace DevExpress.Data.Mask
{
    /// <summary>Mask kind for regular-expression input (editors read it from their mask settings).</summary>
    public class RegExpMaskManager
    {
    }
}
