namespace DevExpress.XtraPrinting
{
    public enum BorderDashStyle { Solid, Dash, Dot, DashDot, DashDotDot, Double, Inset, Outset }
}
