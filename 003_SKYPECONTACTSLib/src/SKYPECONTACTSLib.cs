/*
 * Declares managed bindings for two COM controls, a contact list and a contact combo: delegates
 * for the combo's events, creatable coclasses whose bodiless methods the runtime forwards to the
 * COM object, and dispatch interfaces whose members are bound by DispId. The event provider
 * connects .NET handlers to the list control's outgoing events. It wraps the COM object as an
 * IConnectionPointContainer, finds the event connection point on the first subscription, advises
 * one sink helper per added handler, and keeps every helper in a single list shared by all nine
 * events. When the last helper is removed, it unadvises, releases the connection point and clears
 * its state, so a later subscription starts over. A lock on the provider instance serializes every
 * add and remove.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using SKYPE4COMLib;
namespace SKYPECONTACTSLib
{
    /// <summary>
    /// Handler shape for DispId 1 of _DSkypeContactComboEvents: it receives the User the combo
    /// reports as selected. ComVisible(false) keeps these delegate types out of anything exported
    /// to COM.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DSkypeContactComboEvents_SelectionChangeEventHandler([MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.User User);
    /// <summary>
    /// Pairs with DispId 2: the handler gets the User and its new status as the SKYPE4COMLib enum,
    /// in that order.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DSkypeContactComboEvents_OnlineStatusChangeEventHandler([MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.User User, SKYPE4COMLib.TOnlineStatus Status);
    /// <summary>
    /// Pairs with DispId 3: the Call object comes first, then its TCallStatus value.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DSkypeContactComboEvents_CallStatusChangeEventHandler([MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.Call Call, SKYPE4COMLib.TCallStatus Status);
    /// <summary>
    /// Pairs with DispId 4. The flag is an int, exactly as on the event interface, so a handler
    /// compares it to zero itself rather than receiving a bool.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DSkypeContactComboEvents_ConnectionStatusEventHandler(int isConnected);
    /// <summary>
    /// Pairs with DispId 5, which carries no arguments.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DSkypeContactComboEvents_LoadingFinishedEventHandler();
    /// <summary>
    /// Creating an instance creates the COM object registered under this CLSID. TypeLibType
    /// marks the coclass as creatable and as a control. ClassInterfaceType.None means no class
    /// interface is generated, so callers reach the object through the interfaces listed. The
    /// ComSourceInterfaces string names the event interface, null-separated and double-null
    /// terminated.
    /// </summary>
    [ComImport, Guid("112BCA11-1A77-4FFC-9370-05003C373D4A"), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("SKYPECONTACTSLib._DSkypeContactListEvents\0\0")]
    public partial class SkypeContactListClass : _DSkypeContactList, SkypeContactList, _DSkypeContactListEvents_Event
    {
        /// <summary>
        /// The method has no body. InternalCall with MethodCodeType.Runtime makes the runtime route
        /// the call to the wrapped COM object under DispId 100. The returned interface pointer is
        /// marshalled into the SKYPE4COMLib Call type.
        /// </summary>
        [DispId(100)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern SKYPE4COMLib.Call PlaceCall();
        
        /// <summary>
        /// Message crosses to COM as a BSTR. The result comes back as a Chat interface pointer,
        /// bound by DispId 101.
        /// </summary>
        [DispId(101)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern SKYPE4COMLib.Chat OpenChat([MarshalAs(UnmanagedType.BStr)]string Message);
        
        /// <summary>
        /// The int is passed back unchanged from the COM side. This code gives it no meaning.
        /// </summary>
        [DispId(102)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int AddContact();
        
        /// <summary>
        /// Like AddContact, this returns the control's int result as is, under DispId 103.
        /// </summary>
        [DispId(103)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int Focus();
        
        /// <summary>
        /// Of the classes and interfaces shown, only this list class declares AddCustomAction. Icon
        /// and Flags are Optional with default values, so callers may leave them out and the
        /// declared defaults are sent instead. Id and Caption must always be supplied and travel as
        /// BSTRs.
        /// </summary>
        [DispId(104)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AddCustomAction([MarshalAs(UnmanagedType.BStr)]string Id, [MarshalAs(UnmanagedType.BStr)]string Caption, [Optional, DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)]string Icon, [Optional, DefaultParameterValue(0)]int Flags);
        
        /// <summary>
        /// On the list class SearchUser has DispId 105, because 104 is taken by AddCustomAction. On
        /// the combo it is 104, so ids must not be copied between the two controls.
        /// </summary>
        [DispId(105)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int SearchUser();
        
        /// <summary>
        /// -552 is the standard OLE control dispatch id for showing an About box, so hosts that
        /// look up that id will find this method.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AboutBox();
    }
    /// <summary>
    /// Dispatch-only interface, hidden in type libraries. Calls are bound by DispId.
    /// </summary>
    [ComImport, Guid("3E9D34D1-D747-4A1C-9FEE-E2C989369482"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DSkypeContactCombo
    {
        /// <summary>
        /// A pure dispinterface: calls go through IDispatch and are matched by DispId, not by
        /// member name. Each id here must therefore agree with the combo control's own type
        /// library.
        /// </summary>
        [DispId(100)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SKYPE4COMLib.Call PlaceCall();
        
        /// <summary>
        /// The same DispId and BSTR marshalling as OpenChat on the list class.
        /// </summary>
        [DispId(101)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SKYPE4COMLib.Chat OpenChat([MarshalAs(UnmanagedType.BStr)]string Message);
        
        /// <summary>
        /// Returns the control's int unchanged. It is at DispId 102, the same id as on the list
        /// class.
        /// </summary>
        [DispId(102)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int AddContact();
        
        /// <summary>
        /// DispId 103, the same as on the list class.
        /// </summary>
        [DispId(103)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int Focus();
        
        /// <summary>
        /// DispId 104 here, one lower than on the list class, because this interface has no
        /// AddCustomAction.
        /// </summary>
        [DispId(104)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int SearchUser();
        
        /// <summary>
        /// The standard About box dispatch id, matching the list class.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AboutBox();
    }
    /// <summary>
    /// The outgoing interface named in SkypeContactComboClass's ComSourceInterfaces string. The
    /// control calls these members when something happens, and each one lines up with one delegate
    /// declared at the top.
    /// </summary>
    [ComImport, Guid("1DE940D4-55E0-43E1-818E-31B088EB3548"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DSkypeContactComboEvents
    {
        /// <summary>
        /// DispId 1, delivered to the SelectionChange delegate shape.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SelectionChange([MarshalAs(UnmanagedType.Interface)]SKYPE4COMLib.User User);
        
        /// <summary>
        /// DispId 2: a user plus a TOnlineStatus value.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnlineStatusChange([MarshalAs(UnmanagedType.Interface)]SKYPE4COMLib.User User, SKYPE4COMLib.TOnlineStatus Status);
        
        /// <summary>
        /// DispId 3: a call plus a TCallStatus value.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void CallStatusChange([MarshalAs(UnmanagedType.Interface)]SKYPE4COMLib.Call Call, SKYPE4COMLib.TCallStatus Status);
        
        /// <summary>
        /// DispId 4: the connection flag as an int.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ConnectionStatus(int isConnected);
        
        /// <summary>
        /// DispId 5, with no parameters.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void LoadingFinished();
    }
    [ComImport, Guid("A048B4B6-A863-40F9-9EF6-4258CF4D9E7D"), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("SKYPECONTACTSLib._DSkypeContactComboEvents\0\0")]
    public partial class SkypeContactComboClass : _DSkypeContactCombo, SkypeContactCombo, _DSkypeContactComboEvents_Event
    {
        /// <summary>
        /// Bound by DispId 100 and forwarded to the COM object by the runtime, like the list
        /// class's PlaceCall.
        /// </summary>
        [DispId(100)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern SKYPE4COMLib.Call PlaceCall();
        
        /// <summary>
        /// Message is marshalled as a BSTR, and a Chat interface is returned.
        /// </summary>
        [DispId(101)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern SKYPE4COMLib.Chat OpenChat([MarshalAs(UnmanagedType.BStr)]string Message);
        
        /// <summary>
        /// The int result is passed through untouched.
        /// </summary>
        [DispId(102)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int AddContact();
        
        /// <summary>
        /// Forwards to DispId 103.
        /// </summary>
        [DispId(103)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int Focus();
        
        /// <summary>
        /// Uses DispId 104, matching _DSkypeContactCombo, not the 105 used on the list class.
        /// </summary>
        [DispId(104)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int SearchUser();
        
        /// <summary>
        /// The standard About box id, as on the other declarations.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AboutBox();
    }
    internal sealed partial class _DSkypeContactListEvents_EventProvider : _DSkypeContactListEvents_Event, IDisposable
    {
        /// <summary>
        /// Holds one sink helper per handler added, across all nine events. It is null until Init
        /// runs and is set back to null when the last helper is removed.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Found lazily by Init. Every add_ method tests this field for null to decide whether Init
        /// must run first.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Set once by the constructor and never cleared here, so Init can be run again after a
        /// full teardown.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Asks the container for the connection point of the list's event interface, using that
        /// interface's GUID, and starts an empty helper list. Callers run it only while holding the
        /// lock and only when m_ConnectionPoint is null.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
            // The GUID is read from the managed interface type, so it matches the
            // ComSourceInterfaces entry on SkypeContactListClass.
            Guid guid = typeof(_DSkypeContactListEvents).GUID;
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out connectionPoint);
            this.m_ConnectionPoint = connectionPoint;
            // A fresh list is created here, after a teardown as well, because remove_ methods null
            // it out together with the connection point.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Subscribes one handler. It creates a new helper, advises it on the connection point,
        /// records the returned cookie and stores the handler in that helper's SelectionChange
        /// slot. Adding the same handler twice creates two helpers and two advises, so it will be
        /// invoked twice per event.
        /// </summary>
        public void add_SelectionChange(_DSkypeContactListEvents_SelectionChangeEventHandler handler)
        {
            // Locks on the provider itself, so adds and removes for every event are serialized
            // against each other.
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    // Runs on the first subscription, or on the first one after the last helper
                    // was removed.
                    this.Init();
                }
                _DSkypeContactListEvents_SinkHelper helper = new _DSkypeContactListEvents_SinkHelper();
                int cookie = 0;
                // The cookie identifies this one advise and is needed later to unadvise exactly
                // this helper.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_SelectionChangeDelegate = handler;
                // The helper is added only after Advise returns. If Advise throws, nothing is
                // recorded, and the finally block still releases the lock.
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unsubscribes by scanning the shared list for the first helper whose SelectionChange
        /// delegate equals handler. Delegate equality compares target and method, so an equivalent
        /// new delegate instance also matches. If handler was never added, or the list is null,
        /// nothing changes.
        /// </summary>
        public void remove_SelectionChange(_DSkypeContactListEvents_SelectionChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    // Count is taken before anything is removed, so it still includes the helper
                    // about to go. The loop is safe because it returns right after the single
                    // removal.
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DSkypeContactListEvents_SinkHelper helper = (_DSkypeContactListEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        // Helpers for other events leave this slot null and are skipped. Only the
                        // first match is removed, so with a handler added twice, one removal
                        // leaves one subscription active.
                        if ((helper.m_SelectionChangeDelegate != null) && helper.m_SelectionChangeDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise uses the cookie stored when this helper was advised.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The list holds helpers for all events, so teardown happens only when
                            // this was the last one of any kind. For example, with two helpers
                            // (count 2), removing one leaves the connection point in place;
                            // removing the second (count 1) releases it.
                            if (count <= 1)
                            {
                                // Releases the runtime wrapper for the connection point before the
                                // field is cleared. The next add_ call then gets a fresh one
                                // through Init.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Returns after the first match, so at most one helper is removed per
                            // call.
                            return;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same pattern as add_SelectionChange, with the handler stored in the helper's
        /// OnlineStatusChange slot.
        /// </summary>
        public void add_OnlineStatusChange(_DSkypeContactListEvents_OnlineStatusChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // Each subscription gets its own helper and cookie, even when other helpers
                // already exist for this event.
                _DSkypeContactListEvents_SinkHelper helper = new _DSkypeContactListEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnlineStatusChangeDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Finds the first helper whose OnlineStatusChange delegate equals handler, then unadvises
        /// and removes it.
        /// </summary>
        public void remove_OnlineStatusChange(_DSkypeContactListEvents_OnlineStatusChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DSkypeContactListEvents_SinkHelper helper = (_DSkypeContactListEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_OnlineStatusChangeDelegate != null) && helper.m_OnlineStatusChangeDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Teardown depends on the shared count, not on how many
                            // OnlineStatusChange handlers remain.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a CallStatusChange handler through a newly advised helper, running Init first if
        /// there is no connection point.
        /// </summary>
        public void add_CallStatusChange(_DSkypeContactListEvents_CallStatusChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DSkypeContactListEvents_SinkHelper helper = new _DSkypeContactListEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_CallStatusChangeDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first matching CallStatusChange helper. It leaves the connection point alone
        /// unless that helper was the only entry left.
        /// </summary>
        public void remove_CallStatusChange(_DSkypeContactListEvents_CallStatusChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DSkypeContactListEvents_SinkHelper helper = (_DSkypeContactListEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_CallStatusChangeDelegate != null) && helper.m_CallStatusChangeDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Adds a ConnectionStatus handler. Handlers for other events already in the list are
        /// untouched.
        /// </summary>
        public void add_ConnectionStatus(_DSkypeContactListEvents_ConnectionStatusEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DSkypeContactListEvents_SinkHelper helper = new _DSkypeContactListEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ConnectionStatusDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one ConnectionStatus subscription, matched by delegate equality.
        /// </summary>
        public void remove_ConnectionStatus(_DSkypeContactListEvents_ConnectionStatusEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DSkypeContactListEvents_SinkHelper helper = (_DSkypeContactListEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_ConnectionStatusDelegate != null) && helper.m_ConnectionStatusDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Adds a CustomEvent handler in the same way as the other add_ methods.
        /// </summary>
        public void add_CustomEvent(_DSkypeContactListEvents_CustomEventEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DSkypeContactListEvents_SinkHelper helper = new _DSkypeContactListEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_CustomEventDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Finds the first helper with an equal CustomEvent delegate, then unadvises and removes
        /// it.
        /// </summary>
        public void remove_CustomEvent(_DSkypeContactListEvents_CustomEventEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DSkypeContactListEvents_SinkHelper helper = (_DSkypeContactListEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_CustomEventDelegate != null) && helper.m_CustomEventDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Adds a LoadingFinished handler on its own helper and cookie.
        /// </summary>
        public void add_LoadingFinished(_DSkypeContactListEvents_LoadingFinishedEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DSkypeContactListEvents_SinkHelper helper = new _DSkypeContactListEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_LoadingFinishedDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one LoadingFinished subscription, tearing down the connection point only when
        /// the list becomes empty.
        /// </summary>
        public void remove_LoadingFinished(_DSkypeContactListEvents_LoadingFinishedEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DSkypeContactListEvents_SinkHelper helper = (_DSkypeContactListEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_LoadingFinishedDelegate != null) && helper.m_LoadingFinishedDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Adds a DoubleClick handler and advises its helper.
        /// </summary>
        public void add_DoubleClick(_DSkypeContactListEvents_DoubleClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DSkypeContactListEvents_SinkHelper helper = new _DSkypeContactListEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_DoubleClickDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first helper whose DoubleClick delegate equals handler.
        /// </summary>
        public void remove_DoubleClick(_DSkypeContactListEvents_DoubleClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DSkypeContactListEvents_SinkHelper helper = (_DSkypeContactListEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_DoubleClickDelegate != null) && helper.m_DoubleClickDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a ReturnClick handler through a newly advised helper.
        /// </summary>
        public void add_ReturnClick(_DSkypeContactListEvents_ReturnClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DSkypeContactListEvents_SinkHelper helper = new _DSkypeContactListEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ReturnClickDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one ReturnClick subscription. Calling it with an unknown handler leaves
        /// everything as it was.
        /// </summary>
        public void remove_ReturnClick(_DSkypeContactListEvents_ReturnClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DSkypeContactListEvents_SinkHelper helper = (_DSkypeContactListEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_ReturnClickDelegate != null) && helper.m_ReturnClickDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an EscClick handler, the last of the nine event slots a helper can carry.
        /// </summary>
        public void add_EscClick(_DSkypeContactListEvents_EscClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DSkypeContactListEvents_SinkHelper helper = new _DSkypeContactListEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_EscClickDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first helper holding an equal EscClick delegate. This is the same teardown
        /// rule as for every other event.
        /// </summary>
        public void remove_EscClick(_DSkypeContactListEvents_EscClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DSkypeContactListEvents_SinkHelper helper = (_DSkypeContactListEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                        if ((helper.m_EscClickDelegate != null) && helper.m_EscClickDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            return;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Only stores the COM object cast to IConnectionPointContainer; no connection is made
        /// until the first add_ call. An object that does not implement that interface makes the
        /// cast throw InvalidCastException.
        /// </summary>
        public _DSkypeContactListEvents_EventProvider(object source)
        {
            this.m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) source;
        }
        
        /// <summary>
        /// Runs the finalization cleanup at once, then tells the GC to skip the finalizer, so that
        /// cleanup does not run a second time.
        /// </summary>
        public void Dispose()
        {
            this.Finalize();
            GC.SuppressFinalize(this);
        }
        
    }

}
