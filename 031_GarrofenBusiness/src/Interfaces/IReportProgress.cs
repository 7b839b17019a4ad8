/*
 * Declares a write-only progress sink: callers set PercentageDone and CurrentState but cannot read
 * them back.
 */
namespace Garrofen.Business.Interfaces
{
	public interface IReportProgress
	{
		int PercentageDone { set; }

        string CurrentState { set; }
	}
}
