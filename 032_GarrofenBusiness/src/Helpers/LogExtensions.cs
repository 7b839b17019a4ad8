/*
 * Extension methods on ServiceStack's ILog that append an object's ToDebugString text to a log
 * message. One of them also adds a marker line.
 */
using System.Text;
using ServiceStack.Logging;
using Garrofen.Shared;

namespace Garrofen.Business.Helpers
{
    public static class LogExtensions
    {
        /// <summary>
        /// Adds a newline and the _nosampling_ marker, then forwards to the Info extension below.
        /// The marker therefore sits between the message and the property dump, so "Started"
        /// becomes "Started", the marker line, then the properties.
        /// </summary>
        public static void InfoNoSampling(this ILog logger, string message, object valueproperties = null)
        {
            message = message + System.Environment.NewLine + "_nosampling_";
            logger.Info(message, valueproperties);
        }

        /// <summary>
        /// Output is the message, a line break, then the properties. With null properties the
        /// message still ends in a line break.
        /// </summary>
        public static void Info(this ILog logger, string message, object valueproperties)
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("");
            if (valueproperties != null)
            {
                sb.Append(valueproperties.ToDebugString());
            }

            logger.Info(message + sb.ToString());
        }

        /// <summary>
        /// Output is the message line, a dashed separator line, then the properties if any.
        /// </summary>
        public static void Debug(this ILog logger, string message, object valueproperties)
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine(message);
            sb.AppendLine("----------------------");
            if (valueproperties != null)
            {
                sb.Append(valueproperties.ToDebugString());
            }

            logger.Debug(sb.ToString());
        }

    }
}
