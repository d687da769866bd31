/*
 * Starts and stops polling and keeps separate subscriptions for updates and errors, each an
 * Action<object>. PollerContext exposes the IPoller being polled.
 */
using System;

namespace OPUS.BusinessLogic.Interfaces
{
  public interface IPolling
  {
    void Start();
    void Stop();
    void SubscribeForPollingUpdates(Action<object> observer);
    void UnSubscribeFromPollingUpdates(Action<object> observer);
    void SubscribeForErrorUpdates(Action<object> observer);
    void UnSubscribeFromErrorUpdates(Action<object> observer);
    void Dispose();
    IPoller PollerContext { get; }
  }
}
