/*
 * Logs three timing lines for a query: the client-side elapsed milliseconds, the server-reported
 * time, and their difference as transport. For example, 120 ms elapsed with 80 ms on the server
 * logs 40 ms of transport.
 */
using System;

namespace OPUS.BusinessLogic.Helpers
{
    public class PerformanceLoggerHelper
    {
        public static void AddSQLServerExecutionTime(DateTime startTime, DateTime endTime, int serverExecutionTime, string queryName)
        {
            TimeSpan diff = endTime - startTime;
            // The cast truncates fractional milliseconds, and transport turns negative if the
            // server figure exceeds this value.
            int clientElapsedInMilliseconds = (int)diff.TotalMilliseconds;
            PerformanceLogger.Instance.LogPerformance("Query (" + queryName + ") time: " + clientElapsedInMilliseconds.ToString() + " ms", "", "AddSQLServerExecutionTime");
            PerformanceLogger.Instance.LogPerformance("Server execution time: " + serverExecutionTime.ToString() + " ms", "", "AddSQLServerExecutionTime");
            PerformanceLogger.Instance.LogPerformance("Transport time: " + (clientElapsedInMilliseconds - serverExecutionTime).ToString() + " ms", "", "AddSQLServerExecutionTime");
        }
    }
}
