/*
 * Mirrors the values 1 to 7 of ServiceControllerStatus and adds NotInstalled = 0 for a service
 * that is absent.
 */
using System.ServiceProcess;

namespace Rallavik.Backup
{
    public enum ServiceControllerStatusEx
    {
        NotInstalled = 0,
        Stopped = 1,
        StartPending = 2,
        StopPending = 3,
        Running = 4,
        ContinuePending = 5,
        PausePending = 6,
        Paused = 7
    }
}
