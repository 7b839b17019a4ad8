using System.Windows.Forms;

namespace DevExpress.XtraReports.Parameters
{
    // A parameter with the editor the parameters dialog shows for it.
    public class ParameterInfo
    {
        public ParameterInfo(Parameter parameter, Control editor) { Parameter = parameter; Editor = editor; }
        public Parameter Parameter { get; }
        public Control Editor { get; set; }
    }
}
