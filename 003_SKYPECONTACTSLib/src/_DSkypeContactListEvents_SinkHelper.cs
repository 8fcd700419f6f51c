/*
 * Receives the nine events of _DSkypeContactListEvents from a COM object and forwards each one to
 * the public delegate field for that event, ignoring any event whose field is null. The fields and
 * m_dwCookie are public so the code that advises the sink can set the handlers and record the
 * advise cookie directly. Nothing in the class limits a sink to a single delegate.
 */
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace SKYPECONTACTSLib
{
	/// <summary>
	/// With no class interface generated, COM sees only the event interface; FHidden keeps the type
	/// out of type library browsers.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class _DSkypeContactListEvents_SinkHelper : _DSkypeContactListEvents
	{
		public _DSkypeContactListEvents_SelectionChangeEventHandler m_SelectionChangeDelegate;

		public _DSkypeContactListEvents_OnlineStatusChangeEventHandler m_OnlineStatusChangeDelegate;

		public _DSkypeContactListEvents_CallStatusChangeEventHandler m_CallStatusChangeDelegate;

		public _DSkypeContactListEvents_ConnectionStatusEventHandler m_ConnectionStatusDelegate;

		public _DSkypeContactListEvents_CustomEventEventHandler m_CustomEventDelegate;

		public _DSkypeContactListEvents_LoadingFinishedEventHandler m_LoadingFinishedDelegate;

		public _DSkypeContactListEvents_DoubleClickEventHandler m_DoubleClickDelegate;

		public _DSkypeContactListEvents_ReturnClickEventHandler m_ReturnClickDelegate;

		public _DSkypeContactListEvents_EscClickEventHandler m_EscClickDelegate;

		/// <summary>
		/// Cookie from Advise, needed to unadvise this sink; it stays 0 until set.
		/// </summary>
		public int m_dwCookie;

		/// <summary>
		/// Unlike the combo's event, this one reports a whole UserCollection rather than one User.
		/// </summary>
		public void SelectionChange(SKYPE4COMLib.UserCollection Users)
		{
			if (m_SelectionChangeDelegate != null)
			{
				m_SelectionChangeDelegate(Users);
			}
		}

		public void OnlineStatusChange(SKYPE4COMLib.User User, SKYPE4COMLib.TOnlineStatus Status)
		{
			if (m_OnlineStatusChangeDelegate != null)
			{
				m_OnlineStatusChangeDelegate(User, Status);
			}
		}

		public void CallStatusChange(SKYPE4COMLib.Call Call, SKYPE4COMLib.TCallStatus Status)
		{
			if (m_CallStatusChangeDelegate != null)
			{
				m_CallStatusChangeDelegate(Call, Status);
			}
		}

		public void ConnectionStatus(int isConnected)
		{
			if (m_ConnectionStatusDelegate != null)
			{
				m_ConnectionStatusDelegate(isConnected);
			}
		}

		/// <summary>
		/// Passes the Id string and the users through unchanged; the sink does not inspect either.
		/// </summary>
		public void CustomEvent(string Id, SKYPE4COMLib.UserCollection Users)
		{
			if (m_CustomEventDelegate != null)
			{
				m_CustomEventDelegate(Id, Users);
			}
		}

		public void LoadingFinished()
		{
			if (m_LoadingFinishedDelegate != null)
			{
				m_LoadingFinishedDelegate();
			}
		}

		public void DoubleClick(SKYPE4COMLib.User User)
		{
			if (m_DoubleClickDelegate != null)
			{
				m_DoubleClickDelegate(User);
			}
		}

		public void ReturnClick(SKYPE4COMLib.User User)
		{
			if (m_ReturnClickDelegate != null)
			{
				m_ReturnClickDelegate(User);
			}
		}

		/// <summary>
		/// Carries no arguments, so the handler learns only that the event happened.
		/// </summary>
		public void EscClick()
		{
			if (m_EscClickDelegate != null)
			{
				m_EscClickDelegate();
			}
		}

		/// <summary>
		/// Internal, so only this assembly creates sinks; it starts with cookie 0 and all nine
		/// delegates null, so no event reaches managed code until a field is assigned.
		/// </summary>
		internal _DSkypeContactListEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_SelectionChangeDelegate = null;
			m_OnlineStatusChangeDelegate = null;
			m_CallStatusChangeDelegate = null;
			m_ConnectionStatusDelegate = null;
			m_CustomEventDelegate = null;
			m_LoadingFinishedDelegate = null;
			m_DoubleClickDelegate = null;
			m_ReturnClickDelegate = null;
			m_EscClickDelegate = null;
		}
	}
}
