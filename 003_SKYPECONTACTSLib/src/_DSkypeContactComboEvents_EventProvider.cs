/*
 * Lets managed code subscribe to and unsubscribe from the five events of a COM object through its
 * connection point. Each add_ call creates a new _DSkypeContactComboEvents_SinkHelper that holds
 * only that handler, advises it on the connection point and keeps it in a shared list. Each
 * remove_ call finds the first sink holding an equal handler, unadvises it by its cookie and drops
 * it. The connection point is looked up on the first add and released when the last sink of any
 * event type is removed; the next add then looks it up again. Every add and remove locks on the
 * provider instance, so these calls run one at a time.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace SKYPECONTACTSLib
{
	internal sealed partial class _DSkypeContactComboEvents_EventProvider : _DSkypeContactComboEvents_Event, IDisposable
	{
		/// <summary>
		/// Set by the constructor and kept for the provider's lifetime, so Init can look the
		/// connection point up again after it has been released.
		/// </summary>
		private IConnectionPointContainer m_ConnectionPointContainer;

		/// <summary>
		/// Sinks currently advised, for all five event types together; null before the first add
		/// and again after the last removal, which is the case the remove methods test for.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;

		private IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Looks up the connection point for the _DSkypeContactComboEvents interface by its GUID
		/// and starts an empty sink list; the add methods call it under the lock and only while
		/// m_ConnectionPoint is null.
		/// </summary>
		private void Init()
		{
			IConnectionPoint connectionPoint = null;
			Guid guid = typeof(_DSkypeContactComboEvents).GUID;
			m_ConnectionPointContainer.FindConnectionPoint(ref guid, out connectionPoint);
			m_ConnectionPoint = connectionPoint;
			m_aEventSinkHelpers = new ArrayList();
		}

		public void add_SelectionChange(_DSkypeContactComboEvents_SelectionChangeEventHandler handler)
		{
			// Every add and remove method takes this same monitor on the provider itself, so two
			// of them never change the list or the connection point at the same time.
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_DSkypeContactComboEvents_SinkHelper sinkHelper = new _DSkypeContactComboEvents_SinkHelper();
				int cookie = 0;
				// Advise hands the sink to the COM object and returns a cookie for this
				// subscription; the cookie is kept on the sink because Unadvise needs it later.
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_SelectionChangeDelegate = handler;
				// The sink is listed only after Advise returns, so if Advise throws the list is
				// left unchanged.
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		public void remove_SelectionChange(_DSkypeContactComboEvents_SelectionChangeEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				// Null means nothing is subscribed, either because no add has run yet or because
				// the last sink was removed, so the call does nothing.
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;
				for (int i = 0; i < count; i++)
				{
					_DSkypeContactComboEvents_SinkHelper sinkHelper = (_DSkypeContactComboEvents_SinkHelper)m_aEventSinkHelpers[i];
					// Sinks created for other events hold null here and are skipped; a handler
					// that was never added matches nothing and leaves everything as it was.
					if (sinkHelper.m_SelectionChangeDelegate != null && sinkHelper.m_SelectionChangeDelegate == handler)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
						// count is the size before this removal, so 1 means the list is now empty.
						// With two sinks, the first removal sees count 2 and keeps the connection
						// point; the second sees count 1, releases the COM reference and nulls
						// both fields, so the next add calls Init again.
						if (count == 1)
						{
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						// Only the first matching sink is removed, so a handler added twice stays
						// subscribed once until it is removed a second time.
						break;
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same steps as add_SelectionChange, but only the online status delegate is set on the new
		/// sink; it shares the one list and connection point with the other events.
		/// </summary>
		public void add_OnlineStatusChange(_DSkypeContactComboEvents_OnlineStatusChangeEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_DSkypeContactComboEvents_SinkHelper sinkHelper = new _DSkypeContactComboEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_OnlineStatusChangeDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same search as remove_SelectionChange, matching on the online status delegate; because
		/// count covers sinks of every event type, the connection point stays while any other
		/// subscription remains.
		/// </summary>
		public void remove_OnlineStatusChange(_DSkypeContactComboEvents_OnlineStatusChangeEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;
				for (int i = 0; i < count; i++)
				{
					_DSkypeContactComboEvents_SinkHelper sinkHelper = (_DSkypeContactComboEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (sinkHelper.m_OnlineStatusChangeDelegate != null && sinkHelper.m_OnlineStatusChangeDelegate == handler)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
						if (count == 1)
						{
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same as add_SelectionChange, for the call status event.
		/// </summary>
		public void add_CallStatusChange(_DSkypeContactComboEvents_CallStatusChangeEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_DSkypeContactComboEvents_SinkHelper sinkHelper = new _DSkypeContactComboEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_CallStatusChangeDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same as remove_SelectionChange, matching on the call status delegate.
		/// </summary>
		public void remove_CallStatusChange(_DSkypeContactComboEvents_CallStatusChangeEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;
				for (int i = 0; i < count; i++)
				{
					_DSkypeContactComboEvents_SinkHelper sinkHelper = (_DSkypeContactComboEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (sinkHelper.m_CallStatusChangeDelegate != null && sinkHelper.m_CallStatusChangeDelegate == handler)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
						if (count == 1)
						{
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same as add_SelectionChange, for the connection status event.
		/// </summary>
		public void add_ConnectionStatus(_DSkypeContactComboEvents_ConnectionStatusEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_DSkypeContactComboEvents_SinkHelper sinkHelper = new _DSkypeContactComboEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_ConnectionStatusDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		public void remove_ConnectionStatus(_DSkypeContactComboEvents_ConnectionStatusEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;
				for (int i = 0; i < count; i++)
				{
					_DSkypeContactComboEvents_SinkHelper sinkHelper = (_DSkypeContactComboEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (sinkHelper.m_ConnectionStatusDelegate != null && sinkHelper.m_ConnectionStatusDelegate == handler)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
						if (count == 1)
						{
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Same as add_SelectionChange, for the loading finished event.
		/// </summary>
		public void add_LoadingFinished(_DSkypeContactComboEvents_LoadingFinishedEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_DSkypeContactComboEvents_SinkHelper sinkHelper = new _DSkypeContactComboEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_LoadingFinishedDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		public void remove_LoadingFinished(_DSkypeContactComboEvents_LoadingFinishedEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int count = m_aEventSinkHelpers.Count;
				for (int i = 0; i < count; i++)
				{
					_DSkypeContactComboEvents_SinkHelper sinkHelper = (_DSkypeContactComboEvents_SinkHelper)m_aEventSinkHelpers[i];
					if (sinkHelper.m_LoadingFinishedDelegate != null && sinkHelper.m_LoadingFinishedDelegate == handler)
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
						if (count == 1)
						{
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Only stores obj cast to IConnectionPointContainer, and the cast throws if obj does not
		/// support it; the connection point is not looked up until the first add.
		/// </summary>
		public _DSkypeContactComboEvents_EventProvider(object obj)
		{
			m_ConnectionPointContainer = (IConnectionPointContainer)obj;
		}

		/// <summary>
		/// Runs the teardown in Finalize now, unadvising every sink still held and releasing the
		/// connection point, then suppresses finalization of the provider.
		/// </summary>
		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
	}
}
