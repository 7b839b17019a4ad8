// Stand-in for System.Printing (WPF printing, not in Mono): only the members this project calls.
using System.Drawing.Printing;

namespace System.Printing
{
    public class PrintQueue
    {
        public PrintQueue(LocalPrintServer printServer, string printQueueName)
        {
            PrintServer = printServer;
            Name = printQueueName;
        }
        public LocalPrintServer PrintServer { get; }
        public string Name { get; }

        /// <summary>NotAvailable when the system does not know a printer of this name, else None (no finer status is to be had here).</summary>
        public PrintQueueStatus QueueStatus =>
            new PrinterSettings { PrinterName = Name }.IsValid ? PrintQueueStatus.None : PrintQueueStatus.NotAvailable;
    }
}
