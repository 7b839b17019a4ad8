using System;
using System.ComponentModel;

namespace DevExpress.XtraTreeList
{
    /// <summary>Kind of TreeList element at a point.</summary>
    public enum HitInfoType { None, Empty, Cell, Column, Button, StateImage, SelectImage, RowIndicator, Row }
}
