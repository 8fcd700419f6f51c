/*
 * Gives the Skype contact list and combo controls their .NET faces. For each control there is an
 * interface that joins its dispatch interface to its events and names the class that `new`
 * creates, an events interface, the class-side event declarations, and an event provider. A caller
 * subscribes through the events interface, whose ComEventInterface attribute names the provider
 * built over the control. Each event accessor of that provider hands the delegate to its add_ or
 * remove_ method. Each provider holds a connection point and a collection of sink helpers whose
 * m_dwCookie values it passes to Unadvise. Finalize tears both down under a lock on the provider
 * itself.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace SKYPECONTACTSLib
{
    /// <summary>
    /// The contact list as its users declare it: the dispatch interface and the events together.
    /// CoClass lets `new SkypeContactList()` create SkypeContactListClass.
    /// </summary>
    [ComImport, Guid("4C35C891-D0BE-4CE1-BACE-863822448F97"), CoClass(typeof(SkypeContactListClass))]
    public interface SkypeContactList : _DSkypeContactList, _DSkypeContactListEvents_Event
    {
    }

    /// <summary>
    /// The combo as its users declare it, created as SkypeContactComboClass.
    /// </summary>
    [ComImport, Guid("3E9D34D1-D747-4A1C-9FEE-E2C989369482"), CoClass(typeof(SkypeContactComboClass))]
    public interface SkypeContactCombo : _DSkypeContactCombo, _DSkypeContactComboEvents_Event
    {
    }

    /// <summary>
    /// .NET events of the contact list. ComEventInterface names the provider that the runtime creates
    /// over the control to connect handlers to its _DSkypeContactListEvents connection point.
    /// </summary>
    [ComEventInterface(typeof(_DSkypeContactListEvents), typeof(_DSkypeContactListEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _DSkypeContactListEvents_Event
    {
        /// <summary>
        /// Handlers receive the UserCollection of the selection; the tests reach it by raising
        /// DispId 1 on the advised sink.
        /// </summary>
        event _DSkypeContactListEvents_SelectionChangeEventHandler SelectionChange;

        event _DSkypeContactListEvents_OnlineStatusChangeEventHandler OnlineStatusChange;

        /// <summary>
        /// Handlers receive the Call and its TCallStatus; the tests raise it as DispId 3, for
        /// example with call and (TCallStatus)7.
        /// </summary>
        event _DSkypeContactListEvents_CallStatusChangeEventHandler CallStatusChange;

        event _DSkypeContactListEvents_ConnectionStatusEventHandler ConnectionStatus;

        /// <summary>
        /// Handlers take a string id first and the selected users second. The example raises DispId
        /// 5 with "send-file" and null, so a handler must cope with a null collection.
        /// </summary>
        event _DSkypeContactListEvents_CustomEventEventHandler CustomEvent;

        event _DSkypeContactListEvents_LoadingFinishedEventHandler LoadingFinished;

        /// <summary>
        /// Handlers get the single User that was double-clicked, raised as DispId 7; ReturnClick
        /// below takes the same argument under DispId 8.
        /// </summary>
        event _DSkypeContactListEvents_DoubleClickEventHandler DoubleClick;

        event _DSkypeContactListEvents_ReturnClickEventHandler ReturnClick;

        event _DSkypeContactListEvents_EscClickEventHandler EscClick;
    }

    /// <summary>
    /// .NET events of the combo, connected through _DSkypeContactComboEvents_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(_DSkypeContactComboEvents), typeof(_DSkypeContactComboEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _DSkypeContactComboEvents_Event
    {
        /// <summary>
        /// Unlike the list's SelectionChange, this one hands over a single User: the combo tests
        /// raise DispId 1 with a user. The combo also has no CustomEvent and none of the three
        /// click events.
        /// </summary>
        event _DSkypeContactComboEvents_SelectionChangeEventHandler SelectionChange;

        event _DSkypeContactComboEvents_OnlineStatusChangeEventHandler OnlineStatusChange;

        event _DSkypeContactComboEvents_CallStatusChangeEventHandler CallStatusChange;

        event _DSkypeContactComboEvents_ConnectionStatusEventHandler ConnectionStatus;

        event _DSkypeContactComboEvents_LoadingFinishedEventHandler LoadingFinished;
    }

    public partial class SkypeContactListClass
    {
        /// <summary>
        /// Declared virtual extern, so C# gives these events no accessor bodies here; the shown
        /// code subscribes only through the event providers, never through these declarations.
        /// </summary>
        public virtual extern event _DSkypeContactListEvents_SelectionChangeEventHandler SelectionChange;

        public virtual extern event _DSkypeContactListEvents_OnlineStatusChangeEventHandler OnlineStatusChange;

        public virtual extern event _DSkypeContactListEvents_CallStatusChangeEventHandler CallStatusChange;

        public virtual extern event _DSkypeContactListEvents_ConnectionStatusEventHandler ConnectionStatus;

        public virtual extern event _DSkypeContactListEvents_CustomEventEventHandler CustomEvent;

        public virtual extern event _DSkypeContactListEvents_LoadingFinishedEventHandler LoadingFinished;

        public virtual extern event _DSkypeContactListEvents_DoubleClickEventHandler DoubleClick;

        public virtual extern event _DSkypeContactListEvents_ReturnClickEventHandler ReturnClick;

        public virtual extern event _DSkypeContactListEvents_EscClickEventHandler EscClick;
    }

    public partial class SkypeContactComboClass
    {
        /// <summary>
        /// The same five events as _DSkypeContactComboEvents_Event, each with the combo's own
        /// delegate type.
        /// </summary>
        public virtual extern event _DSkypeContactComboEvents_SelectionChangeEventHandler SelectionChange;

        public virtual extern event _DSkypeContactComboEvents_OnlineStatusChangeEventHandler OnlineStatusChange;

        public virtual extern event _DSkypeContactComboEvents_CallStatusChangeEventHandler CallStatusChange;

        public virtual extern event _DSkypeContactComboEvents_ConnectionStatusEventHandler ConnectionStatus;

        public virtual extern event _DSkypeContactComboEvents_LoadingFinishedEventHandler LoadingFinished;
    }

    internal sealed partial class _DSkypeContactListEvents_EventProvider
    {
        /// <summary>
        /// Implemented explicitly, so these events exist only when the provider is seen as
        /// _DSkypeContactListEvents_Event, the type the example and the tests cast it to. Each
        /// accessor passes the delegate straight to the matching add_ or remove_ method.
        /// </summary>
        event _DSkypeContactListEvents_SelectionChangeEventHandler _DSkypeContactListEvents_Event.SelectionChange
        {
            add { add_SelectionChange(value); }
            remove { remove_SelectionChange(value); }
        }

        event _DSkypeContactListEvents_OnlineStatusChangeEventHandler _DSkypeContactListEvents_Event.OnlineStatusChange
        {
            add { add_OnlineStatusChange(value); }
            remove { remove_OnlineStatusChange(value); }
        }

        event _DSkypeContactListEvents_CallStatusChangeEventHandler _DSkypeContactListEvents_Event.CallStatusChange
        {
            add { add_CallStatusChange(value); }
            remove { remove_CallStatusChange(value); }
        }

        event _DSkypeContactListEvents_ConnectionStatusEventHandler _DSkypeContactListEvents_Event.ConnectionStatus
        {
            add { add_ConnectionStatus(value); }
            remove { remove_ConnectionStatus(value); }
        }

        event _DSkypeContactListEvents_CustomEventEventHandler _DSkypeContactListEvents_Event.CustomEvent
        {
            // A delegate that was never added still goes to remove_CustomEvent. The tests show
            // that such a removal on other events returns without effect.
            add { add_CustomEvent(value); }
            remove { remove_CustomEvent(value); }
        }

        event _DSkypeContactListEvents_LoadingFinishedEventHandler _DSkypeContactListEvents_Event.LoadingFinished
        {
            add { add_LoadingFinished(value); }
            remove { remove_LoadingFinished(value); }
        }

        event _DSkypeContactListEvents_DoubleClickEventHandler _DSkypeContactListEvents_Event.DoubleClick
        {
            add { add_DoubleClick(value); }
            remove { remove_DoubleClick(value); }
        }

        event _DSkypeContactListEvents_ReturnClickEventHandler _DSkypeContactListEvents_Event.ReturnClick
        {
            add { add_ReturnClick(value); }
            remove { remove_ReturnClick(value); }
        }

        event _DSkypeContactListEvents_EscClickEventHandler _DSkypeContactListEvents_Event.EscClick
        {
            add { add_EscClick(value); }
            remove { remove_EscClick(value); }
        }

        /// <summary>
        /// The teardown that Dispose runs: under the provider's lock, every sink still held is
        /// unadvised and the connection point released. It never throws, so Dispose always returns.
        /// Dispose calls it by name, which C# allows for a method but not for a destructor.
        /// </summary>
#pragma warning disable CS0465
        private void Finalize()
#pragma warning restore CS0465
        {
            // The lock is taken before try, so the finally calls Monitor.Exit only once the lock
            // is really held. Code locking on the same provider waits until both fields are
            // cleared.
            Monitor.Enter(this);
            try
            {
                // This is null once teardown has run, so a second Dispose skips the loop and only
                // clears the already-null fields.
                if (m_ConnectionPoint != null)
                {
                    foreach (_DSkypeContactListEvents_SinkHelper helper in m_aEventSinkHelpers)
                    {
                        // Each helper holds the cookie that Advise returned. With
                        // SkypeContactsControl, an unknown cookie makes Unadvise throw
                        // COMException. The catch swallows it, leaving later helpers advised and
                        // the release skipped.
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    }
                    // This runs only after every sink is unadvised. Over SkypeContactsControl,
                    // which is no COM object, it throws ArgumentException, which is swallowed
                    // below. So in the Dispose test both list sinks are already gone before the
                    // throw.
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                // Both fields are cleared even after an exception, so the provider never keeps a
                // connection point it may have half torn down.
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
                Monitor.Exit(this);
            }
        }
    }

    internal sealed partial class _DSkypeContactComboEvents_EventProvider
    {
        /// <summary>
        /// The same explicit-implementation pattern as the list provider, for the five combo
        /// events.
        /// </summary>
        event _DSkypeContactComboEvents_SelectionChangeEventHandler _DSkypeContactComboEvents_Event.SelectionChange
        {
            add { add_SelectionChange(value); }
            remove { remove_SelectionChange(value); }
        }

        event _DSkypeContactComboEvents_OnlineStatusChangeEventHandler _DSkypeContactComboEvents_Event.OnlineStatusChange
        {
            add { add_OnlineStatusChange(value); }
            remove { remove_OnlineStatusChange(value); }
        }

        event _DSkypeContactComboEvents_CallStatusChangeEventHandler _DSkypeContactComboEvents_Event.CallStatusChange
        {
            add { add_CallStatusChange(value); }
            remove { remove_CallStatusChange(value); }
        }

        event _DSkypeContactComboEvents_ConnectionStatusEventHandler _DSkypeContactComboEvents_Event.ConnectionStatus
        {
            add { add_ConnectionStatus(value); }
            remove { remove_ConnectionStatus(value); }
        }

        event _DSkypeContactComboEvents_LoadingFinishedEventHandler _DSkypeContactComboEvents_Event.LoadingFinished
        {
            add { add_LoadingFinished(value); }
            remove { remove_LoadingFinished(value); }
        }

        /// <summary>
        /// The teardown that Dispose runs: under the provider's lock, every sink still held is
        /// unadvised and the connection point released. It never throws, so Dispose always returns.
        /// Dispose calls it by name, which C# allows for a method but not for a destructor.
        /// </summary>
#pragma warning disable CS0465
        private void Finalize()
#pragma warning restore CS0465
        {
            // The same lock-then-try order as the list provider's teardown.
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_DSkypeContactComboEvents_SinkHelper helper in m_aEventSinkHelpers)
                    {
                        // One Unadvise runs per helper. The combo Dispose test advises one sink,
                        // so one Unadvise runs before ReleaseComObject throws and is swallowed.
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    }
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
                Monitor.Exit(this);
            }
        }
    }
}
