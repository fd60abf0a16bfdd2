/*
 * Declares COM interop types for a five-method add-in event interface: two interface declarations
 * sharing one GUID, a sink class, one delegate type per method, and two mode enums. A COM caller
 * invokes methods on _IDTExtensibility2_SinkHelper through _IDTExtensibility2. Each sink method
 * hands its arguments to the matching delegate field when that field is set, and does nothing when
 * it is null. The delegates therefore have to be assigned before events arrive, or those events
 * are dropped.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace MIVIBEX.Interop.MSADDNDR
{
	/// <summary>
	/// ClassInterfaceType.None generates no class interface, so COM callers reach this sink only
	/// through the interfaces it implements. The public delegate fields can be set or cleared at
	/// any time, and each call reads its field once.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _IDTExtensibility2_SinkHelper : _IDTExtensibility2
	{
		public _IDTExtensibility2_OnBeginShutdownEventHandler m_OnBeginShutdownDelegate;

		public _IDTExtensibility2_OnStartupCompleteEventHandler m_OnStartupCompleteDelegate;

		public _IDTExtensibility2_OnAddInsUpdateEventHandler m_OnAddInsUpdateDelegate;

		public _IDTExtensibility2_OnDisconnectionEventHandler m_OnDisconnectionDelegate;

		public _IDTExtensibility2_OnConnectionEventHandler m_OnConnectionDelegate;

		/// <summary>
		/// Set to zero by the constructor; nothing in this class reads or changes it afterwards.
		/// </summary>
		public int m_dwCookie;

		public void OnBeginShutdown(ref System.Array custom)
		{
			if (m_OnBeginShutdownDelegate != null)
			{
				// The array is passed by reference to the handler, so the handler receives the
				// same reference parameter as the sink method.
				m_OnBeginShutdownDelegate.Invoke(ref custom);
				return;
			}
		}

		public void OnStartupComplete(ref System.Array custom)
		{
			if (m_OnStartupCompleteDelegate != null)
			{
				m_OnStartupCompleteDelegate.Invoke(ref custom);
				return;
			}
		}

		public void OnAddInsUpdate(ref System.Array custom)
		{
			if (m_OnAddInsUpdateDelegate != null)
			{
				m_OnAddInsUpdateDelegate.Invoke(ref custom);
				return;
			}
		}

		public void OnDisconnection(ext_DisconnectMode removeMode, ref System.Array custom)
		{
			if (m_OnDisconnectionDelegate != null)
			{
				// removeMode is forwarded unchanged, so the handler sees the caller's numeric
				// value even when it matches no declared ext_DisconnectMode member.
				m_OnDisconnectionDelegate.Invoke(removeMode, ref custom);
				return;
			}
		}

		public void OnConnection(object application, ext_ConnectMode connectMode, object addInInst, ref System.Array custom)
		{
			if (m_OnConnectionDelegate != null)
			{
				m_OnConnectionDelegate.Invoke(application, connectMode, addInInst, ref custom);
				return;
			}
		}

		/// <summary>
		/// Being internal, the sink can only be created inside this assembly. It starts with no
		/// handlers, so every event is ignored until a field is assigned.
		/// </summary>
		internal _IDTExtensibility2_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnBeginShutdownDelegate = null;
			m_OnStartupCompleteDelegate = null;
			m_OnAddInsUpdateDelegate = null;
			m_OnDisconnectionDelegate = null;
			m_OnConnectionDelegate = null;
		}
	}
	/// <summary>
	/// Both interfaces share this GUID and declare methods in the same order with DispIds 1 through
	/// 5. Any edit has to keep that order and those ids identical in both.
	/// </summary>
	[GuidAttribute("B65AD801-ABAF-11D0-BB8B-00A0C90F2744")]
	[ComImport]
	public interface IDTExtensibility2
	{
		/// <summary>
		/// MarshalAs IDispatch delivers Application and AddInInst as dispatch interfaces, surfaced
		/// as plain object.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1)]
		void OnConnection([In][MarshalAs(UnmanagedType.IDispatch)] object Application, [In] ext_ConnectMode ConnectMode, [In][MarshalAs(UnmanagedType.IDispatch)] object AddInInst, [In] ref System.Array custom);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(2)]
		void OnDisconnection([In] ext_DisconnectMode RemoveMode, [In] ref System.Array custom);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		void OnAddInsUpdate([In] ref System.Array custom);

		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void OnStartupComplete([In] ref System.Array custom);

		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void OnBeginShutdown([In] ref System.Array custom);
	}
	[TypeLibType((short)4176)]
	[GuidAttribute("B65AD801-ABAF-11D0-BB8B-00A0C90F2744")]
	[ComImport]
	public interface _IDTExtensibility2
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1)]
		void OnConnection([In][MarshalAs(UnmanagedType.IDispatch)] object Application, [In] ext_ConnectMode ConnectMode, [In][MarshalAs(UnmanagedType.IDispatch)] object AddInInst, [In] ref System.Array custom);

		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void OnDisconnection([In] ext_DisconnectMode RemoveMode, [In] ref System.Array custom);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		void OnAddInsUpdate([In] ref System.Array custom);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(4)]
		void OnStartupComplete([In] ref System.Array custom);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(5)]
		void OnBeginShutdown([In] ref System.Array custom);
	}
	/// <summary>
	/// ComVisible(false) keeps these delegates out of COM. Each signature mirrors its interface
	/// method, so the sink forwards arguments one to one.
	/// </summary>
	[ComVisible(false)]
	public delegate void _IDTExtensibility2_OnAddInsUpdateEventHandler([In] ref System.Array custom);
	[ComVisible(false)]
	public delegate void _IDTExtensibility2_OnBeginShutdownEventHandler([In] ref System.Array custom);
	[ComVisible(false)]
	public delegate void _IDTExtensibility2_OnConnectionEventHandler([In][MarshalAs(UnmanagedType.IDispatch)] object Application, [In] ext_ConnectMode ConnectMode, [In][MarshalAs(UnmanagedType.IDispatch)] object AddInInst, [In] ref System.Array custom);
	[ComVisible(false)]
	public delegate void _IDTExtensibility2_OnDisconnectionEventHandler([In] ext_DisconnectMode RemoveMode, [In] ref System.Array custom);
	[ComVisible(false)]
	public delegate void _IDTExtensibility2_OnStartupCompleteEventHandler([In] ref System.Array custom);
	[GuidAttribute("289E9AF1-4973-11D1-AE81-00A0C90F26F4")]
	public enum ext_ConnectMode
	{
		/// <summary>
		/// These explicit values must equal the integers the COM caller passes; renumbering would
		/// make received modes be read as different members.
		/// </summary>
		ext_cm_AfterStartup = 0,
		ext_cm_Startup = 1,
		ext_cm_External = 2,
		ext_cm_CommandLine = 3
	}
	[GuidAttribute("289E9AF2-4973-11D1-AE81-00A0C90F26F4")]
	public enum ext_DisconnectMode
	{
		/// <summary>
		/// As with ext_ConnectMode, these numbers are what arrives over COM and must not change.
		/// </summary>
		ext_dm_HostShutdown = 0,
		ext_dm_UserClosed = 1
	}
}
