using System.Runtime.InteropServices;

namespace MIVIBEX.Interop.MSADDNDR
{
	/// <summary>
	/// The event side of _IDTExtensibility2, through which a host's connection point reaches
	/// managed handlers; _IDTExtensibility2_EventProvider implements it with one add_/remove_ pair
	/// per event.
	/// </summary>
	[ComVisible(false)]
	public interface _IDTExtensibility2_Event
	{
		void add_OnConnection(_IDTExtensibility2_OnConnectionEventHandler h);
		void remove_OnConnection(_IDTExtensibility2_OnConnectionEventHandler h);
		void add_OnDisconnection(_IDTExtensibility2_OnDisconnectionEventHandler h);
		void remove_OnDisconnection(_IDTExtensibility2_OnDisconnectionEventHandler h);
		void add_OnAddInsUpdate(_IDTExtensibility2_OnAddInsUpdateEventHandler h);
		void remove_OnAddInsUpdate(_IDTExtensibility2_OnAddInsUpdateEventHandler h);
		void add_OnStartupComplete(_IDTExtensibility2_OnStartupCompleteEventHandler h);
		void remove_OnStartupComplete(_IDTExtensibility2_OnStartupCompleteEventHandler h);
		void add_OnBeginShutdown(_IDTExtensibility2_OnBeginShutdownEventHandler h);
		void remove_OnBeginShutdown(_IDTExtensibility2_OnBeginShutdownEventHandler h);
	}
}
