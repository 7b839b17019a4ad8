using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Columns
{
    /// <summary>How the auto filter row compares.</summary>
    public enum AutoFilterCondition { Default, Like, Equals, Contains, BeginsWith, EndsWith, DoesNotContain, DoesNotEqual, Greater, GreaterOrEqual, Less, LessOrEqual }
}
