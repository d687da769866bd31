/*
 * Routes COM events from a connectable object to .NET delegates by keeping one shared connection
 * point and a list of sink helpers, one per subscribed handler. Each add_ method finds the
 * connection point on first use, registers a new helper with it, and stores the returned cookie
 * with the handler. Each remove_ method finds the first helper holding an equal handler for that
 * event, unregisters its cookie and drops it from the list. When the last helper goes, the
 * connection point is released and both fields are reset, so the next add_ sets them up again.
 * Every add_ and remove_ method locks on the provider instance, so the list, the cookies and the
 * connection point change under one monitor.
 */
using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;
using System.Threading;

namespace BAXILib
{
	// Summary:
	//     Provides connection points for all events defined in the _IBaxiCtrlEvents
	//     interface.
	internal sealed partial class _IBaxiCtrlEvents_EventProvider : _IBaxiCtrlEvents_Event, IDisposable
	{
		/// <summary>
		/// Set once by the constructor and read only by Init, which asks it for the event
		/// interface's connection point.
		/// </summary>
		private IConnectionPointContainer m_ConnectionPointContainer;

		/// <summary>
		/// Holds the sink helpers for all seven events together; it is null before the first
		/// subscription and again after the last one is removed, and remove_ methods treat null as
		/// "nothing subscribed".
		/// </summary>
		private ArrayList m_aEventSinkHelpers;

		/// <summary>
		/// A null value means not yet set up or already torn down, and add_ methods use that to
		/// decide whether to call Init.
		/// </summary>
		private IConnectionPoint m_ConnectionPoint;

		// Summary:
		//     Initialize internal resources for supporting the event interface.
		private void Init()
		{
			IConnectionPoint ppCP = null;
			// These bytes form the ID of the event interface that the connection point is looked
			// up by; FindConnectionPoint takes it by ref, so it must live in a local.
			Guid riid = new Guid(new byte[16]
			{
				251,
				204,
				153,
				162,
				237,
				91,
				219,
				65,
				158,
				196,
				40,
				191,
				67,
				218,
				152,
				197
			});
			// A failing HRESULT from the container surfaces as an exception, leaving
			// m_ConnectionPoint null so the next add_ tries Init again.
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
			m_ConnectionPoint = ppCP;
			// Init replaces the list, which is only correct because it runs only while
			// m_ConnectionPoint is null, when no helpers are registered.
			m_aEventSinkHelpers = new ArrayList();
		}

		// Summary:
		//     Occurs for all text that is displayed on the EFT POS.
		public void add_OnDisplayText(_IBaxiCtrlEvents_OnDisplayTextEventHandler eventSink)
		{
			_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = null;
			int pdwCookie = 0;
			// Monitor.Enter sets this flag only once the lock is held, so the finally block never
			// exits a monitor that was not entered.
			bool lockTaken = false;
			try
			{
				// This is the same monitor every add_ and remove_ uses, so two threads cannot both
				// run Init or change the list at the same time.
				Monitor.Enter(this, ref lockTaken);
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				// Each call creates a new helper, so adding the same delegate twice gives two
				// helpers with two cookies, and it takes two remove calls to detach both.
				iBaxiCtrlEvents_SinkHelper = new _IBaxiCtrlEvents_SinkHelper();
				// Advise registers the helper as a sink on the COM object and returns the cookie
				// that Unadvise needs later; if it throws, the helper is never added to the list.
				m_ConnectionPoint.Advise(iBaxiCtrlEvents_SinkHelper, out pdwCookie);
				iBaxiCtrlEvents_SinkHelper.m_dwCookie = pdwCookie;
				// Only this event's field is set on the helper and the other event fields stay
				// null, which is how the remove_ methods for other events skip it.
				iBaxiCtrlEvents_SinkHelper.m_OnDisplayTextDelegate = eventSink;
				// The helper is added only after Advise succeeds, so each entry in the list has a
				// valid cookie.
				m_aEventSinkHelpers.Add(iBaxiCtrlEvents_SinkHelper);
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs for all text that is displayed on the EFT POS.
		public void remove_OnDisplayText(_IBaxiCtrlEvents_OnDisplayTextEventHandler eventSink)
		{
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				// The list is null when there was no subscription since construction or since the
				// last teardown, and returning here avoids using a null connection point.
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				// Count is read once, before the loop. This is safe because the loop breaks right
				// after RemoveAt and never reads a shifted index.
				int count = m_aEventSinkHelpers.Count;

				for (int i = 0; i < count; i = i + 1)
				{
					_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = (_IBaxiCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
					// Delegate Equals compares target and method, so a separately created delegate
					// for the same method and instance still matches. Only the first match is
					// removed.
					if (iBaxiCtrlEvents_SinkHelper.m_OnDisplayTextDelegate != null && iBaxiCtrlEvents_SinkHelper.m_OnDisplayTextDelegate.Equals(eventSink) != false)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						// After RemoveAt, the cookie is still read from the local helper
						// reference, so Unadvise detaches exactly the sink that was removed.
						m_ConnectionPoint.Unadvise(iBaxiCtrlEvents_SinkHelper.m_dwCookie);
						// Count is the size before removal. For example, with 3 helpers, count is
						// 3 and 2 remain, possibly for other events, so the connection point stays
						// open.
						if (count > 1)
						{
							break;
						}
						// With count 1 the last helper is gone. The connection point's runtime
						// wrapper is released and both fields are nulled, so the next add_ calls
						// Init and gets a new connection point and a new list.
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
						break;
					}
				}
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs for all text that is printed by the EFT POS printer.
		public void add_OnPrinterText(_IBaxiCtrlEvents_OnPrinterTextEventHandler eventSink)
		{
			_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = null;
			int pdwCookie = 0;
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				iBaxiCtrlEvents_SinkHelper = new _IBaxiCtrlEvents_SinkHelper();
				m_ConnectionPoint.Advise(iBaxiCtrlEvents_SinkHelper, out pdwCookie);
				iBaxiCtrlEvents_SinkHelper.m_dwCookie = pdwCookie;
				// Only the printer handler field is set, so remove_OnPrinterText matches this
				// helper and the other remove_ methods ignore it.
				iBaxiCtrlEvents_SinkHelper.m_OnPrinterTextDelegate = eventSink;
				m_aEventSinkHelpers.Add(iBaxiCtrlEvents_SinkHelper);
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs for all text that is printed by the EFT POS printer.
		public void remove_OnPrinterText(_IBaxiCtrlEvents_OnPrinterTextEventHandler eventSink)
		{
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;

				for (int i = 0; i < count; i = i + 1)
				{
					_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = (_IBaxiCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
					// Helpers added for other events have a null printer field and are skipped by
					// the null check before Equals.
					if (iBaxiCtrlEvents_SinkHelper.m_OnPrinterTextDelegate != null && iBaxiCtrlEvents_SinkHelper.m_OnPrinterTextDelegate.Equals(eventSink) != false)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(iBaxiCtrlEvents_SinkHelper.m_dwCookie);
						if (count > 1)
						{
							break;
						}
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
						break;
					}
				}
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs if the application is in EFT Local mode.
		public void add_OnLocalMode(_IBaxiCtrlEvents_OnLocalModeEventHandler eventSink)
		{
			_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = null;
			int pdwCookie = 0;
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				iBaxiCtrlEvents_SinkHelper = new _IBaxiCtrlEvents_SinkHelper();
				m_ConnectionPoint.Advise(iBaxiCtrlEvents_SinkHelper, out pdwCookie);
				iBaxiCtrlEvents_SinkHelper.m_dwCookie = pdwCookie;
				// Stores the local-mode handler; the helper shares the list and connection point
				// with every other event's subscriptions.
				iBaxiCtrlEvents_SinkHelper.m_OnLocalModeDelegate = eventSink;
				m_aEventSinkHelpers.Add(iBaxiCtrlEvents_SinkHelper);
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs if the application is in EFT Local mode.
		public void remove_OnLocalMode(_IBaxiCtrlEvents_OnLocalModeEventHandler eventSink)
		{
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;

				for (int i = 0; i < count; i = i + 1)
				{
					_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = (_IBaxiCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (iBaxiCtrlEvents_SinkHelper.m_OnLocalModeDelegate != null && iBaxiCtrlEvents_SinkHelper.m_OnLocalModeDelegate.Equals(eventSink) != false)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(iBaxiCtrlEvents_SinkHelper.m_dwCookie);
						// A remove for one event can tear down the connection point only when its
						// helper was the only one left for any event.
						if (count > 1)
						{
							break;
						}
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
						break;
					}
				}
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs when the EFT POS reports a status.
		public void add_OnStatus(_IBaxiCtrlEvents_OnStatusEventHandler eventSink)
		{
			_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = null;
			int pdwCookie = 0;
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				iBaxiCtrlEvents_SinkHelper = new _IBaxiCtrlEvents_SinkHelper();
				m_ConnectionPoint.Advise(iBaxiCtrlEvents_SinkHelper, out pdwCookie);
				iBaxiCtrlEvents_SinkHelper.m_dwCookie = pdwCookie;
				// Stores the status handler against the cookie just received, so its removal
				// unregisters only this sink.
				iBaxiCtrlEvents_SinkHelper.m_OnStatusDelegate = eventSink;
				m_aEventSinkHelpers.Add(iBaxiCtrlEvents_SinkHelper);
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs when the EFT POS reports a status.
		public void remove_OnStatus(_IBaxiCtrlEvents_OnStatusEventHandler eventSink)
		{
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;

				for (int i = 0; i < count; i = i + 1)
				{
					_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = (_IBaxiCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (iBaxiCtrlEvents_SinkHelper.m_OnStatusDelegate != null && iBaxiCtrlEvents_SinkHelper.m_OnStatusDelegate.Equals(eventSink) != false)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(iBaxiCtrlEvents_SinkHelper.m_dwCookie);
						// If no helper holds an equal status handler, the loop ends without
						// changes and nothing is unregistered.
						if (count > 1)
						{
							break;
						}
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
						break;
					}
				}
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs when an error condition occurs that may require attention.
		public void add_OnError(_IBaxiCtrlEvents_OnErrorEventHandler eventSink)
		{
			_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = null;
			int pdwCookie = 0;
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				iBaxiCtrlEvents_SinkHelper = new _IBaxiCtrlEvents_SinkHelper();
				m_ConnectionPoint.Advise(iBaxiCtrlEvents_SinkHelper, out pdwCookie);
				iBaxiCtrlEvents_SinkHelper.m_dwCookie = pdwCookie;
				// Stores the error handler; an add for any event revives the shared connection
				// point after a full teardown.
				iBaxiCtrlEvents_SinkHelper.m_OnErrorDelegate = eventSink;
				m_aEventSinkHelpers.Add(iBaxiCtrlEvents_SinkHelper);
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs when an error condition occurs that may require attention.
		public void remove_OnError(_IBaxiCtrlEvents_OnErrorEventHandler eventSink)
		{
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;

				for (int i = 0; i < count; i = i + 1)
				{
					_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = (_IBaxiCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (iBaxiCtrlEvents_SinkHelper.m_OnErrorDelegate != null && iBaxiCtrlEvents_SinkHelper.m_OnErrorDelegate.Equals(eventSink) != false)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(iBaxiCtrlEvents_SinkHelper.m_dwCookie);
						// Same teardown rule: other helpers remaining, for any event, keep the
						// connection point and list alive.
						if (count > 1)
						{
							break;
						}
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
						break;
					}
				}
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs when the result of the sendData method is returned.
		public void add_OnSendDataReceived(_IBaxiCtrlEvents_OnSendDataReceivedEventHandler eventSink)
		{
			_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = null;
			int pdwCookie = 0;
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				iBaxiCtrlEvents_SinkHelper = new _IBaxiCtrlEvents_SinkHelper();
				m_ConnectionPoint.Advise(iBaxiCtrlEvents_SinkHelper, out pdwCookie);
				iBaxiCtrlEvents_SinkHelper.m_dwCookie = pdwCookie;
				// Stores the send-data handler on its own helper, separate from any helpers
				// already in the list.
				iBaxiCtrlEvents_SinkHelper.m_OnSendDataReceivedDelegate = eventSink;
				m_aEventSinkHelpers.Add(iBaxiCtrlEvents_SinkHelper);
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs when the result of the sendData method is returned.
		public void remove_OnSendDataReceived(_IBaxiCtrlEvents_OnSendDataReceivedEventHandler eventSink)
		{
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;

				for (int i = 0; i < count; i = i + 1)
				{
					_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = (_IBaxiCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (iBaxiCtrlEvents_SinkHelper.m_OnSendDataReceivedDelegate != null && iBaxiCtrlEvents_SinkHelper.m_OnSendDataReceivedDelegate.Equals(eventSink) != false)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(iBaxiCtrlEvents_SinkHelper.m_dwCookie);
						// The pre-removal count decides teardown. For example, a count of 2 means
						// one helper survives, so only this cookie is unregistered.
						if (count > 1)
						{
							break;
						}
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
						break;
					}
				}
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs when the EFT POS receives incoming data.
		public void add_OnRcvB2B(_IBaxiCtrlEvents_OnRcvB2BEventHandler eventSink)
		{
			_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = null;
			int pdwCookie = 0;
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				iBaxiCtrlEvents_SinkHelper = new _IBaxiCtrlEvents_SinkHelper();
				m_ConnectionPoint.Advise(iBaxiCtrlEvents_SinkHelper, out pdwCookie);
				iBaxiCtrlEvents_SinkHelper.m_dwCookie = pdwCookie;
				// Stores the incoming-data handler; if Advise threw above, this line is not
				// reached and the list is unchanged.
				iBaxiCtrlEvents_SinkHelper.m_OnRcvB2BDelegate = eventSink;
				m_aEventSinkHelpers.Add(iBaxiCtrlEvents_SinkHelper);
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Occurs when the EFT POS receives incoming data.
		public void remove_OnRcvB2B(_IBaxiCtrlEvents_OnRcvB2BEventHandler eventSink)
		{
			bool lockTaken = false;
			try
			{
				Monitor.Enter(this, ref lockTaken);
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;

				for (int i = 0; i < count; i = i + 1)
				{
					_IBaxiCtrlEvents_SinkHelper iBaxiCtrlEvents_SinkHelper = (_IBaxiCtrlEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (iBaxiCtrlEvents_SinkHelper.m_OnRcvB2BDelegate != null && iBaxiCtrlEvents_SinkHelper.m_OnRcvB2BDelegate.Equals(eventSink) != false)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(iBaxiCtrlEvents_SinkHelper.m_dwCookie);
						// The last subscription removed here, whatever its event, releases the
						// shared connection point.
						if (count > 1)
						{
							break;
						}
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
						break;
					}
				}
			}
			finally
			{
				if (lockTaken)
				{
					Monitor.Exit(this);
				}
			}
		}

		// Summary:
		//     Initializes an EventProvider object, attaching it to the given
		//     connectable object.
		public _IBaxiCtrlEvents_EventProvider(object ConnectionPointContainer)
		{
			// The cast throws InvalidCastException when the object is not a connection point
			// container; the connection point itself is not looked up until the first add_ call.
			m_ConnectionPointContainer = (IConnectionPointContainer)ConnectionPointContainer;
		}

		// Summary:
		//     Releases the resources used by the EventProvider object.
		public void Dispose()
		{
			// Looks up a non-public instance method named Finalize through reflection and invokes
			// it on this object, so disposal runs the same cleanup as finalization.
			typeof(_IBaxiCtrlEvents_EventProvider).GetMethod("Finalize", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(this, null);
			// This runs only after that cleanup returns; if the invoked method throws,
			// finalization is not suppressed and the object stays finalizable.
			GC.SuppressFinalize(this);
		}
	}
}
