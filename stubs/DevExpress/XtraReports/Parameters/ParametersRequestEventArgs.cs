using System;

namespace DevExpress.XtraReports.Parameters
{
    public class ParametersRequestEventArgs : EventArgs
    {
        public ParametersRequestEventArgs(ParameterInfo[] infos) { ParametersInformation = infos; }
        public ParameterInfo[] ParametersInformation { get; }
    }
}
