using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraReports.UI;

namespace DevExpress.XtraReports.UserDesigner
{
    // The plain report designer: the report's bands and controls in a tree, the selected one's properties
    // in a grid, and Save / Save as / Preview buttons. Commands go through the added command handlers first.
    public class XRDesignPanel : Panel
    {
        readonly List<ICommandHandler> handlers = new List<ICommandHandler>();
        readonly TreeView tree = new TreeView { Dock = DockStyle.Left, Width = 280, HideSelection = false };
        readonly PropertyGrid grid = new PropertyGrid { Dock = DockStyle.Fill };
        Form hostForm;

        /// <summary>
        /// Instead of the DevExpress visual design surface, this panel shows only a tree of bands
        /// and controls, a property grid and three toolbar buttons.
        /// </summary>
        public XRDesignPanel()
        {
            var bar = new ToolStrip();
            bar.Items.Add("Opslaan", null, (s, e) => ExecCommand(ReportCommand.SaveFile));
            bar.Items.Add("Opslaan als", null, (s, e) => ExecCommand(ReportCommand.SaveFileAs));
            bar.Items.Add("Voorbeeld", null, (s, e) => { if (Report != null) Report.ShowPreviewDialog(); });
            Controls.Add(grid); Controls.Add(tree); Controls.Add(bar);
            tree.AfterSelect += (s, e) => grid.SelectedObject = e.Node.Tag;
            grid.PropertyValueChanged += (s, e) => { ReportState = ReportState.Changed; if (tree.SelectedNode != null) tree.SelectedNode.Text = NodeText((XRControl)tree.SelectedNode.Tag); };
            ParentChanged += (s, e) =>
            {
                if (hostForm != null) hostForm.FormClosing -= HostClosing;
                hostForm = FindForm();
                if (hostForm != null) hostForm.FormClosing += HostClosing;
            };
        }

        void HostClosing(object sender, FormClosingEventArgs e) => ExecCommand(ReportCommand.Closing);

        public XtraReport Report { get; private set; }
        public ReportState ReportState { get; set; }
        public string FileName { get; set; }

        public void OpenReport(XtraReport report)
        {
            ReportState = ReportState.Opening;
            Report = report;
            tree.Nodes.Clear();
            tree.Nodes.Add(Node(report));
            tree.ExpandAll();
            tree.SelectedNode = tree.Nodes[0];
            ReportState = ReportState.Opened;
        }

        static string NodeText(XRControl c) => (string.IsNullOrEmpty(c.Name) ? c.GetType().Name : c.Name) + (string.IsNullOrEmpty(c.Text) || c is XtraReportBase ? "" : ": " + c.Text);

        static TreeNode Node(XRControl c)
        {
            var n = new TreeNode(NodeText(c)) { Tag = c };
            foreach (XRControl k in c.Controls) n.Nodes.Add(Node(k));
            return n;
        }

        // The plain designer has two panes: the report explorer (tree) and the property grid.
        public void SetPaneVisibility(DesignDockPanelType panes, bool visible)
        {
            if ((panes & DesignDockPanelType.ReportExplorer) != 0) tree.Visible = visible;
            if ((panes & DesignDockPanelType.PropertyGrid) != 0) grid.Visible = visible;
        }

        public void AddCommandHandler(ICommandHandler handler) => handlers.Add(handler);
        public void RemoveCommandHandler(ICommandHandler handler) => handlers.Remove(handler);

        public void ExecCommand(ReportCommand command) => ExecCommand(command, new object[0]);
        public void ExecCommand(ReportCommand command, object[] args)
        {
            for (int i = handlers.Count - 1; i >= 0; i--)
            {
                bool useNext = true;
                if (handlers[i].CanHandleCommand(command, ref useNext)) handlers[i].HandleCommand(command, args);
                if (!useNext) return;
            }
            // Without a handler that ends the chain, only SaveFile and SaveFileAs get a default
            // action here, and every other command does nothing; the DevExpress panel carries out
            // its own commands.
            if (command == ReportCommand.SaveFile && !string.IsNullOrEmpty(FileName)) SaveReport(FileName);
            else if (command == ReportCommand.SaveFile || command == ReportCommand.SaveFileAs) SaveReportAs();
        }

        public void SaveReport(string fileName) { Report.SaveLayout(fileName); FileName = fileName; ReportState = ReportState.Saved; }

        public DialogResult SaveReportAs()
        {
            using (var dlg = new SaveFileDialog { Filter = "Report layout (*.repx)|*.repx", FileName = FileName })
            {
                var result = dlg.ShowDialog(FindForm());
                if (result == DialogResult.OK) SaveReport(dlg.FileName);
                return result;
            }
        }
    }
}
