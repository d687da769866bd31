/*
 * Returns a Task that completes once, after the given milliseconds, when a one-shot
 * System.Timers.Timer's Elapsed handler sets a TaskCompletionSource result.
 */
using System.Threading.Tasks;
using System.Timers;

class FW4
{
    public static Task Delay(double milliseconds)
    {
        var tcs = new TaskCompletionSource<bool>();
        System.Timers.Timer timer = new System.Timers.Timer();
        timer.Elapsed += (obj, args) =>
        {
            tcs.TrySetResult(true);
        };
        timer.Interval = milliseconds;
        timer.AutoReset = false;
        timer.Start();
        return tcs.Task;
    }
}
