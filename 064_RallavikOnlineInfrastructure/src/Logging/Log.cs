/*
 * Wraps a log4net logger and prefixes every message with the calling member's name, which the
 * compiler fills in through CallerMemberName, so Warn("late") called from Save logs "*Save*:
 * late". Each method forwards to the log4net method of the same level and passes any exception on
 * unchanged. The two params-array Format methods at the end forward format and arguments as given,
 * with no member-name prefix.
 */
using System;
using System.Runtime.CompilerServices;
using Rallavik.Online.Infrastructure.Exceptions;

namespace Rallavik.Online.Infrastructure.Logging;

public sealed class Log : ILog
{
    private readonly log4net.ILog _log;

    public Log(log4net.ILog log)
    {
        // Rejecting null here lets every method below call _log without its own check.
        _log = log ?? throw new ArgumentNullException(nameof(log));
    }

    /// <summary>
    /// Exposes log4net's level check so callers can skip building a message that would be dropped.
    /// </summary>
    public bool IsInfoEnabled => _log.IsInfoEnabled;

    public void Error(string pMsg, Exception pException, [CallerMemberName] string memberName = "")
    {
        // The exception goes to log4net as a separate argument, not into the message text.
        _log.Error("*" + memberName + "*" + ": " + pMsg, pException);
    }

    public void Debug(string pMsg, [CallerMemberName] string memberName = "")
    {
        _log.Debug("*" + memberName + "*" + ": " + pMsg);
    }

    public void Error(Exception pException, [CallerMemberName] string memberName = "")
    {
        _log.Error("*" + memberName + "*" + ": ", pException);
    }

    public void Warn(string pMsg, [CallerMemberName] string memberName = "")
    {
        _log.Warn("*" + memberName + "*" + ": " + pMsg);
    }

    public void Debug(string pMsg, Exception pException, [CallerMemberName] string memberName = "")
    {
        _log.Debug("*" + memberName + "*" + ": " + pMsg, pException);
    }

    public void Warn(string pMsg, Exception pException, [CallerMemberName] string memberName = "")
    {
        _log.Warn("*" + memberName + "*" + ": " + pMsg, pException);
    }

    public void Error(string pMsg, [CallerMemberName] string memberName = "")
    {
        _log.Error("*" + memberName + "*" + ": " + pMsg);
    }

    public void Info(string pMsg, [CallerMemberName] string memberName = "")
    {
        _log.Info("*" + memberName + "*" + ": " + pMsg);
    }

    public void Fatal(string pMsg, [CallerMemberName] string memberName = "")
    {
        _log.Fatal("*" + memberName + "*" + ": " + pMsg);
    }

    public void Fatal(string pMsg, Exception pException, [CallerMemberName] string memberName = "")
    {
        _log.Fatal("*" + memberName + "*" + ": " + pMsg, pException);
    }

    public void FatalFormat(string pMsg, object arg0, [CallerMemberName] string memberName = "")
    {
        _log.FatalFormat("*" + memberName + "*" + ": " + pMsg, arg0);
    }

    public void InfoFormat(string format, object arg0, [CallerMemberName] string memberName = "")
    {
        _log.InfoFormat("*" + memberName + "*" + ": " + format, arg0);
    }

    public void DebugFormat(string format, object arg0, [CallerMemberName] string memberName = "")
    {
        _log.DebugFormat("*" + memberName + "*" + ": " + format, arg0);
    }

    /// <summary>
    /// Called with three arguments whose last is a string, C# binds that string to memberName in
    /// this overload rather than choosing the params overload below.
    /// </summary>
    public void ErrorFormat(string format, object arg0, [CallerMemberName] string memberName = "")
    {
        _log.ErrorFormat("*" + memberName + "*" + ": " + format, arg0);
    }

    public void FatalFormat(string format, params object[] args)
    {
        _log.FatalFormat(format, args);
    }

    public void ErrorFormat(string format, params object[] args)
    {
        _log.ErrorFormat(format, args);
    }
}
