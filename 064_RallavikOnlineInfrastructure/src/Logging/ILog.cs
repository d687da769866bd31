/*
 * Declares a leveled logging contract with Debug, Info, Warn, Error and Fatal methods, taking a
 * message, an exception, or a format string with arguments. On most overloads, [CallerMemberName]
 * makes the compiler fill memberName with the calling member's name, so callers pass only the
 * message and its data.
 */
using System;
using System.Runtime.CompilerServices;

namespace Rallavik.Online.Infrastructure.Logging
{
    public interface ILog
    {
        void Error(string pMsg
                   , Exception pException
                   , [CallerMemberName] string memberName = "");

        void Debug(string pMsg
                   , [CallerMemberName] string memberName = "");

        void Error(Exception pException
                   , [CallerMemberName] string memberName = "");

        void Warn(string pMsg
                  , [CallerMemberName] string memberName = "");

        void Debug(string pMsg
                   , Exception pException
                   , [CallerMemberName] string memberName = "");

        void Warn(string pMsg
                  , Exception pException
                  , [CallerMemberName] string memberName = "");

        void Error(string pMsg
                   , [CallerMemberName] string memberName = "");

        void Info(string pMsg
                  , [CallerMemberName] string memberName = "");

        /// <summary>
        /// Lets a caller check whether Info output is on before it builds an Info message.
        /// </summary>
        bool IsInfoEnabled { get; }

        void Fatal(string pMsg
                   , [CallerMemberName] string memberName = "");

        void Fatal(string pMsg
                   , Exception pException
                   , [CallerMemberName] string memberName = "");

        void FatalFormat(string format
                         , object arg0
                         , [CallerMemberName] string memberName = "");

        void InfoFormat(string format
                        , object arg0
                        , [CallerMemberName] string memberName = "");

        void DebugFormat(string format
                         , object arg0
                         , [CallerMemberName] string memberName = "");

        void ErrorFormat(string format
                         , object arg0
                         , [CallerMemberName] string memberName = "");

        /// <summary>
        /// C# puts a params array last, so an optional memberName cannot follow it. These overloads
        /// therefore carry no caller name. A call with a single format argument binds to the arg0
        /// overload instead, because the normal form beats the expanded params form.
        /// </summary>
        void FatalFormat(string format
                         , params object[] args);

        /// <summary>
        /// Same shape as FatalFormat above: calls with two or more format arguments land here,
        /// without memberName.
        /// </summary>
        void ErrorFormat(string format
                         , params object[] args);
    }
}
