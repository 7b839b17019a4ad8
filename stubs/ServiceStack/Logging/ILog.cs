// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
namespace ServiceStack.Logging
{
    public interface ILog
    {
        bool IsDebugEnabled { get; }
        void Debug(object message);
        void Debug(object message, System.Exception exception);
        void Info(object message);
        void Info(object message, System.Exception exception);
        void InfoFormat(string format, params object[] args);
        void Warn(object message);
        void Warn(object message, System.Exception exception);
        void Error(object message);
        void Error(object message, System.Exception exception);
        void Fatal(object message);
        void Fatal(object message, System.Exception exception);
        void FatalFormat(string format, params object[] args);
    }
}
