/*
 * Receives events from the COM object by implementing _DSkypeContactComboEvents and passes each
 * one to the delegate field for that event, doing nothing when that field is null. The event
 * provider creates one sink per handler, sets a single delegate on it and stores the advise cookie
 * in m_dwCookie.
 */
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace SKYPECONTACTSLib
{
	/// <summary>
	/// With no class interface generated, COM sees only the implemented event interface; FHidden
	/// keeps the type out of type library browsers.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class _DSkypeContactComboEvents_SinkHelper : _DSkypeContactComboEvents
	{
		public _DSkypeContactComboEvents_SelectionChangeEventHandler m_SelectionChangeDelegate;

		public _DSkypeContactComboEvents_OnlineStatusChangeEventHandler m_OnlineStatusChangeDelegate;

		public _DSkypeContactComboEvents_CallStatusChangeEventHandler m_CallStatusChangeDelegate;

		public _DSkypeContactComboEvents_ConnectionStatusEventHandler m_ConnectionStatusDelegate;

		public _DSkypeContactComboEvents_LoadingFinishedEventHandler m_LoadingFinishedDelegate;

		/// <summary>
		/// Cookie returned by Advise and later passed to Unadvise; it stays 0 until the provider
		/// sets it.
		/// </summary>
		public int m_dwCookie;

		public void SelectionChange(SKYPE4COMLib.User User)
		{
			if (m_SelectionChangeDelegate != null)
			{
				m_SelectionChangeDelegate(User);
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

		public void LoadingFinished()
		{
			if (m_LoadingFinishedDelegate != null)
			{
				m_LoadingFinishedDelegate();
			}
		}

		/// <summary>
		/// Internal, so only this assembly creates sinks; with every delegate null, each event is
		/// ignored until a field is set.
		/// </summary>
		internal _DSkypeContactComboEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_SelectionChangeDelegate = null;
			m_OnlineStatusChangeDelegate = null;
			m_CallStatusChangeDelegate = null;
			m_ConnectionStatusDelegate = null;
			m_LoadingFinishedDelegate = null;
		}
	}
}
