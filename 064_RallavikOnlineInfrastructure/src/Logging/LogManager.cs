/*
 * Creates a Log that wraps the log4net logger named after the given type.
 */
using System;

namespace Rallavik.Online.Infrastructure.Logging;

public sealed class LogManager
{
    public static ILog GetLogger(Type declaringType)
    {
        return new Log(log4net.LogManager.GetLogger(declaringType));
    }
}
