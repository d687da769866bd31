/*
 * Calls an IPoller over and over on a background thread. Each result goes to the polling observers
 * on that thread, and errors are sent to the SynchronizationContext captured when the object was
 * built. The flags, wait handles and locks are static, so all instances share them. Start starts a
 * thread that starts the loop thread and then waits for _shutDownEvent. Stop clears the global
 * flag so the loop ends.
 */
using System;
using OPUS.BusinessLogic.Interfaces;
using System.Globalization;
using OPUS.Global;
using OPUS.General;
using System.Threading;

namespace Rallavik.ERecept.Polling
{
	public class Polling : IPolling, IDisposable
	{
		#region Locals

		public IPoller _pollerContext;
		public IPoller PollerContext { get { return _pollerContext; } }

		/// <summary>
		/// These are static, so every Polling instance shares these handles and the flags below.
		/// </summary>
		private static ManualResetEvent _shutDownEvent = new ManualResetEvent(false); // <--Shut down
		private static ManualResetEvent _continueEvent = new ManualResetEvent(false); // <-- WAIT HANDLE

		private static bool _isPollingActivated;
		private static bool _isGlobalPollingActivated;
		private SynchronizationContext _syncContext;

		private static readonly object _syncObjOne = new object();
		private static readonly object _syncObjTwo = new object();
		#endregion

		#region Events
		private event System.Action<object> PollingObservers;
		private event System.Action<object> ErrorObservers;
		#endregion

		#region Constructors
		public Polling(IPoller poller)
		{
			_pollerContext = poller;
			// Captured here so NotifyErrorObservers can run error handlers on the thread that
			// built the object.
			_syncContext = SynchronizationContext.Current;
		}
		#endregion

		#region Locals

		public void Start()
		{
			_isGlobalPollingActivated = true;
			
				var thread = new Thread(InternalPollingStart)
				{

					IsBackground = true,
					Name = "Polling FM Module",
					CurrentUICulture = CultureInfo.CurrentUICulture
				};
				thread.Start();
			
		}

		private void InternalPollingStart(Object obj)
		{
			// The static lock means a second starter thread waits until the first one has finished
			// its wait-and-reset cycle.
			lock (_syncObjTwo)
			{
				
					// start thread and call InternalPolling()
					var thread = new Thread(InternalPolling)
					{

						IsBackground = true,
						Name = "Polling FM Module",
						CurrentUICulture = CultureInfo.CurrentUICulture
					};
					thread.Start();

					// Start
					_isPollingActivated = true;
					_continueEvent.Set();
					_shutDownEvent.WaitOne();
					_shutDownEvent.Reset();
					_continueEvent.Reset();
			}
		}

		public void Stop()
		{
			_isGlobalPollingActivated = false;
			if (!_isPollingActivated) // polling not activated
			{
				_shutDownEvent.Set(); // simulate polling has been successfully shut down.
				_isPollingActivated = false; // Stop
				_continueEvent.Set(); // for release the polling thread

				_shutDownEvent.Reset();
				_continueEvent.Reset();
			}
		}

		void InternalPolling()
		{
			lock (_syncObjOne)
			{
				_isPollingActivated = false; // clean up
				_shutDownEvent.Set();

				// The loop keeps running until Stop clears _isGlobalPollingActivated or
				// _isPollingActivated becomes true.
				while (!_isPollingActivated && _isGlobalPollingActivated)
				{
					try
					{
						var result = _pollerContext.GetResult();
						NotifyObservers(result);
						// Waits up to 2000 ms between calls, or less if _continueEvent is already
						// set.
						_continueEvent.WaitOne(2000);
					}
					catch (Exception ex)
					{

						
							// Stop clears the global flag, so after the error handlers run the
							// loop ends and no further calls are made.
							Stop();
							NotifyErrorObservers(ex);
						
					}
				}

			}
		}

		private void NotifyObservers(object data)
		{
			if (PollingObservers != null)
			{
				// Runs on the polling thread, not on the captured context.
				PollingObservers(data);
			}
		}

		private void NotifyErrorObservers(object data)
		{
			if (ErrorObservers != null)
			{
				SendOrPostCallback sendOrPostCallback = milliseconds =>
				{
					ErrorObservers(data);
				};

				// Send blocks the polling thread until the error handlers have finished on the
				// captured context.
				_syncContext.Send(sendOrPostCallback, null);
			}
		}

		#endregion

		#region Notify Methods

		public void SubscribeForPollingUpdates(System.Action<object> observer)
		{
			PollingObservers += observer;
		}

		public void UnSubscribeFromPollingUpdates(System.Action<object> observer)
		{
			PollingObservers -= observer;
		}

		public void SubscribeForErrorUpdates(System.Action<object> observer)
		{
			ErrorObservers += observer;
		}

		public void UnSubscribeFromErrorUpdates(System.Action<object> observer)
		{
			ErrorObservers -= observer;
		}
		#endregion

		#region Cleanup

		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// Only the subscriber lists are cleared here; the loop itself ends through Stop.
		/// </summary>
		protected virtual void Dispose(bool disposing)
		{
			if (disposing)
			{
				PollingObservers = null;
				ErrorObservers = null;
			}
		}
		#endregion
	}
}
