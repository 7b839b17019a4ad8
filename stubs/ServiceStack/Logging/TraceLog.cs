// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;
using System.Diagnostics;

namespace ServiceStack.Logging
{
    /// <summary>Writes each entry as "LEVEL name: message" to System.Diagnostics.Trace.</summary>
    public class TraceLog : ILog
    {
        private readonly string _name;
        public TraceLog(string name, bool debugEnabled) { _name = name; IsDebugEnabled = debugEnabled; }
        public bool IsDebugEnabled { get; }
        private void Write(string level, object message, Exception ex = null) =>
            Trace.WriteLine(level + " " + _name + ": " + message + (ex == null ? "" : Environment.NewLine + ex));
        public void Debug(object message) { if (IsDebugEnabled) Write("DEBUG", message); }
        public void Debug(object message, Exception exception) { if (IsDebugEnabled) Write("DEBUG", message, exception); }
        public void Info(object message) => Write("INFO", message);
        public void Info(object message, Exception exception) => Write("INFO", message, exception);
        public void InfoFormat(string format, params object[] args) => Write("INFO", string.Format(format, args));
        public void Warn(object message) => Write("WARN", message);
        public void Warn(object message, Exception exception) => Write("WARN", message, exception);
        public void Error(object message) => Write("ERROR", message);
        public void Error(object message, Exception exception) => Write("ERROR", message, exception);
        public void Fatal(object message) => Write("FATAL", message);
        public void Fatal(object message, Exception exception) => Write("FATAL", message, exception);
        public void FatalFormat(string format, params object[] args) => Write("FATAL", string.Format(format, args));
    }
}
