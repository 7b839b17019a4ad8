// Stand-in for System.Printing (WPF printing, not in Mono): only the members this project calls.
namespace System.Printing
{
    /// <summary>The printers of this machine.</summary>
    public class LocalPrintServer
    {
    }
}
