using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraReports.UI;

namespace DevExpress.XtraReports.UserDesigner
{
    // The report designer window: a ribbon over the plain design panel.
    public class XRDesignRibbonForm : RibbonForm
    {
        public XRDesignRibbonForm()
        {
            Text = "Rapportontwerper";
            Width = 1000; Height = 750;
            DesignPanel = new XRDesignPanel { Dock = DockStyle.Fill };
            RibbonControl = new RibbonControl();
            Ribbon = RibbonControl;
            Controls.Add(DesignPanel);
            Controls.Add(RibbonControl);
        }

        public XRDesignPanel DesignPanel { get; }
        public RibbonControl RibbonControl { get; }

        public void OpenReport(XtraReport report) { DesignPanel.OpenReport(report); Text = "Rapportontwerper - " + (report.DisplayName ?? report.Name ?? report.GetType().Name); }

        /// <summary>
        /// Only ReportExplorer and PropertyGrid have any effect here, because this form has no
        /// other dock panels.
        /// </summary>
        public void SetWindowVisibility(DesignDockPanelType panels, bool visible) => DesignPanel.SetPaneVisibility(panels, visible);
    }
}
