/*
 * Declares the managed view of a contact-list COM control: one dispatch interface for calling into
 * the control, one dispatch interface for the events it raises, and one delegate type per event.
 * Both interfaces are late-bound through IDispatch, so each member is reached by its DispId rather
 * than by its position in the interface. The call and event signatures pass contacts, calls, chats
 * and statuses as interface types and enums from the SKYPE4COMLib interop library, which must be
 * referenced alongside this one. None of these types holds any state or logic of its own.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace SKYPECONTACTSLib
{
    /// <summary>
    /// Calls on this interface go to the control by DispId, so each DispId below must match the
    /// control's type library; renumbering one sends the call to a different member or fails at run
    /// time.
    /// </summary>
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("4C35C891-D0BE-4CE1-BACE-863822448F97")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _DSkypeContactList
    {
        /// <summary>
        /// Returns a call object from SKYPE4COMLib, marshalled back to the caller as a COM
        /// interface.
        /// </summary>
        [DispId(100)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SKYPE4COMLib.Call PlaceCall();

        /// <summary>
        /// Message is marshalled as a BSTR, and the control answers with a chat object from
        /// SKYPE4COMLib.
        /// </summary>
        [DispId(101)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SKYPE4COMLib.Chat OpenChat([MarshalAs(UnmanagedType.BStr)] string Message);

        [DispId(102)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int AddContact();

        [DispId(103)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int Focus();

        /// <summary>
        /// C# fills optional parameters in at the call site, so a caller that omits Icon or Flags
        /// compiles the defaults shown here into its own call.
        /// </summary>
        [DispId(104)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AddCustomAction(
            [MarshalAs(UnmanagedType.BStr)] string Id,
            [MarshalAs(UnmanagedType.BStr)] string Caption,
            [MarshalAs(UnmanagedType.BStr)] string Icon = "",
            int Flags = 0
        );

        [DispId(105)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int SearchUser();

        /// <summary>
        /// DispId -552 is the standard stock dispatch ID for an ActiveX about box, which is why it
        /// falls outside the 100–105 range of the other methods.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AboutBox();
    }

    /// <summary>
    /// The control raises its events through this dispinterface, and a sink must expose it. Events
    /// are matched by DispIds 1–9, not by method names, so a sink's IDs must match these exactly.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("A74B7637-0FB1-4E21-8D41-9A0418D9C775")]
    public interface _DSkypeContactListEvents
    {
        /// <summary>
        /// Receives the selected users as one collection object, not as separate arguments.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SelectionChange([MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.UserCollection Users);

        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnlineStatusChange(
            [MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.User User,
            SKYPE4COMLib.TOnlineStatus Status
        );

        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void CallStatusChange(
            [MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.Call Call,
            SKYPE4COMLib.TCallStatus Status
        );

        /// <summary>
        /// Connection state arrives as an int, not a bool, so handlers must compare the value
        /// themselves.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ConnectionStatus(int isConnected);

        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void CustomEvent(
            [MarshalAs(UnmanagedType.BStr)] string Id,
            [MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.UserCollection Users
        );

        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void LoadingFinished();

        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void DoubleClick([MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.User User);

        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ReturnClick([MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.User User);

        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void EscClick();
    }

    /// <summary>
    /// Each delegate below copies the parameter list of one event method above, with the same
    /// marshalling and [In] direction. ComVisible(false) keeps these delegate types out of COM.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DSkypeContactListEvents_CallStatusChangeEventHandler(
        [In][MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.Call Call, 
        [In] SKYPE4COMLib.TCallStatus Status);

    [ComVisible(false)]
    public delegate void _DSkypeContactListEvents_ConnectionStatusEventHandler([In] int isConnected);

    [ComVisible(false)]
    public delegate void _DSkypeContactListEvents_CustomEventEventHandler(
        [In][MarshalAs(UnmanagedType.BStr)] string Id, 
        [In][MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.UserCollection Users);

    [ComVisible(false)]
    public delegate void _DSkypeContactListEvents_DoubleClickEventHandler([In][MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.User User);

    /// <summary>
    /// EscClick, LoadingFinished and this delegate carry no arguments, so a handler only learns
    /// that the event happened.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DSkypeContactListEvents_EscClickEventHandler();

    [ComVisible(false)]
    public delegate void _DSkypeContactListEvents_LoadingFinishedEventHandler();

    [ComVisible(false)]
    public delegate void _DSkypeContactListEvents_OnlineStatusChangeEventHandler(
        [In][MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.User User, 
        [In] SKYPE4COMLib.TOnlineStatus Status);

    [ComVisible(false)]
    public delegate void _DSkypeContactListEvents_ReturnClickEventHandler([In][MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.User User);

    [ComVisible(false)]
    public delegate void _DSkypeContactListEvents_SelectionChangeEventHandler([In][MarshalAs(UnmanagedType.Interface)] SKYPE4COMLib.UserCollection Users);
}
