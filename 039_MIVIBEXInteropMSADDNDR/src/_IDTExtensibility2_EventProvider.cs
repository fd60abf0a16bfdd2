/*
 * Bridges a COM connection-point event source to .NET delegates. Each add_ method finds the
 * connection point on the container given to the constructor if none is held, wraps the one
 * handler in a new sink helper, registers it with Advise and keeps the helper with its cookie.
 * Each remove_ method finds the first helper whose matching delegate equals the handler and
 * unregisters it with Unadvise. Once the last helper is gone, it releases the connection point, so
 * the next add looks it up again. All add and remove methods lock on the instance, guarding the
 * shared connection point and helper list, and the five event kinds differ only in which helper
 * delegate field they set or compare.
 */
namespace MIVIBEX.Interop.MSADDNDR {
    internal sealed partial class _IDTExtensibility2_EventProvider : _IDTExtensibility2_Event, System.IDisposable {
        /// <summary>
        /// Source object cast in the constructor. Init asks it for the connection point each time
        /// the provider goes from no subscribers to one.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Holds one sink helper per added handler, in add order. It is null before the first add
        /// and again after the last remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null means no live subscription, and the add methods test it to decide whether Init must
        /// run first.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Runs only under the instance lock, from an add method, when no connection point is held.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.UCOMIConnectionPoint pConnPoint = null;
            // Interface ID of the event interface whose connection point is requested, built from
            // the fixed bytes.
            System.Guid g = new System.Guid(new System.Byte[] { 1, 216, 90, 182, 175, 171, 208, 17, 187, 139, 0, 160, 201, 15, 39, 68 });
            this.m_ConnectionPointContainer.FindConnectionPoint(ref g, out pConnPoint);
            this.m_ConnectionPoint = pConnPoint;
            // Starting a fresh list is consistent because the remove methods null the list at the
            // same moment they drop the connection point.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Every call makes its own helper and its own Advise connection. Adding the same handler
        /// twice therefore yields two connections with two cookies.
        /// </summary>
        public void add_OnBeginShutdown(_IDTExtensibility2_OnBeginShutdownEventHandler h) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IDTExtensibility2_SinkHelper sinkHelper = new _IDTExtensibility2_SinkHelper();
                System.Int32 cookie = 0;
                // Advise hands the helper to the COM source and returns the cookie that Unadvise
                // needs later.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                // The cookie and delegate are stored only after Advise succeeds. If Advise throws,
                // nothing is added to the list and the finally block still releases the lock.
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnBeginShutdownDelegate = h;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one connection for the handler. If it was added twice, one call removes only the
        /// earlier of the two.
        /// </summary>
        public void remove_OnBeginShutdown(_IDTExtensibility2_OnBeginShutdownEventHandler h) {
            System.Threading.Monitor.Enter(this);
            try {
                // len is the count before removal, so len == 1 below means the list has just
                // become empty.
                System.Int32 len = this.m_aEventSinkHelpers.Count;
                for (System.Int32 i = 0; (i < len); i = (i + 1)) {
                    _IDTExtensibility2_SinkHelper sinkHelper = ((_IDTExtensibility2_SinkHelper)(this.m_aEventSinkHelpers[i]));
                    // Helpers created for other events leave this delegate null and are skipped.
                    // Delegate Equals matches delegates with the same target and method, not only
                    // the same instance.
                    if (((sinkHelper.m_OnBeginShutdownDelegate != null) 
                                && sinkHelper.m_OnBeginShutdownDelegate.Equals(h))) {
                        // The helper leaves the list before Unadvise. The loop ends right after,
                        // so the shifted indexes are never read.
                        this.m_aEventSinkHelpers.RemoveAt(i);
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // Example: one OnStartupComplete and one OnConnection handler give len 2.
                        // Removing the first keeps the connection point. Removing the second sees
                        // len 1 and releases it, so a later add runs Init again.
                        if ((len == 1)) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Follows the add_OnBeginShutdown steps but stores the handler in the OnStartupComplete
        /// delegate field.
        /// </summary>
        public void add_OnStartupComplete(_IDTExtensibility2_OnStartupCompleteEventHandler h) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IDTExtensibility2_SinkHelper sinkHelper = new _IDTExtensibility2_SinkHelper();
                System.Int32 cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnStartupCompleteDelegate = h;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matches only helpers whose OnStartupComplete delegate is set, using the same unadvise
        /// and release rules as remove_OnBeginShutdown.
        /// </summary>
        public void remove_OnStartupComplete(_IDTExtensibility2_OnStartupCompleteEventHandler h) {
            System.Threading.Monitor.Enter(this);
            try {
                System.Int32 len = this.m_aEventSinkHelpers.Count;
                for (System.Int32 i = 0; (i < len); i = (i + 1)) {
                    _IDTExtensibility2_SinkHelper sinkHelper = ((_IDTExtensibility2_SinkHelper)(this.m_aEventSinkHelpers[i]));
                    if (((sinkHelper.m_OnStartupCompleteDelegate != null) 
                                && sinkHelper.m_OnStartupCompleteDelegate.Equals(h))) {
                        this.m_aEventSinkHelpers.RemoveAt(i);
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if ((len == 1)) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Follows the add_OnBeginShutdown steps but stores the handler in the OnAddInsUpdate
        /// delegate field.
        /// </summary>
        public void add_OnAddInsUpdate(_IDTExtensibility2_OnAddInsUpdateEventHandler h) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IDTExtensibility2_SinkHelper sinkHelper = new _IDTExtensibility2_SinkHelper();
                System.Int32 cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAddInsUpdateDelegate = h;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matches only helpers whose OnAddInsUpdate delegate is set, using the same unadvise and
        /// release rules as remove_OnBeginShutdown.
        /// </summary>
        public void remove_OnAddInsUpdate(_IDTExtensibility2_OnAddInsUpdateEventHandler h) {
            System.Threading.Monitor.Enter(this);
            try {
                System.Int32 len = this.m_aEventSinkHelpers.Count;
                for (System.Int32 i = 0; (i < len); i = (i + 1)) {
                    _IDTExtensibility2_SinkHelper sinkHelper = ((_IDTExtensibility2_SinkHelper)(this.m_aEventSinkHelpers[i]));
                    if (((sinkHelper.m_OnAddInsUpdateDelegate != null) 
                                && sinkHelper.m_OnAddInsUpdateDelegate.Equals(h))) {
                        this.m_aEventSinkHelpers.RemoveAt(i);
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if ((len == 1)) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Follows the add_OnBeginShutdown steps but stores the handler in the OnDisconnection
        /// delegate field.
        /// </summary>
        public void add_OnDisconnection(_IDTExtensibility2_OnDisconnectionEventHandler h) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IDTExtensibility2_SinkHelper sinkHelper = new _IDTExtensibility2_SinkHelper();
                System.Int32 cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnDisconnectionDelegate = h;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matches only helpers whose OnDisconnection delegate is set, using the same unadvise and
        /// release rules as remove_OnBeginShutdown.
        /// </summary>
        public void remove_OnDisconnection(_IDTExtensibility2_OnDisconnectionEventHandler h) {
            System.Threading.Monitor.Enter(this);
            try {
                System.Int32 len = this.m_aEventSinkHelpers.Count;
                for (System.Int32 i = 0; (i < len); i = (i + 1)) {
                    _IDTExtensibility2_SinkHelper sinkHelper = ((_IDTExtensibility2_SinkHelper)(this.m_aEventSinkHelpers[i]));
                    if (((sinkHelper.m_OnDisconnectionDelegate != null) 
                                && sinkHelper.m_OnDisconnectionDelegate.Equals(h))) {
                        this.m_aEventSinkHelpers.RemoveAt(i);
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if ((len == 1)) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Follows the add_OnBeginShutdown steps but stores the handler in the OnConnection
        /// delegate field.
        /// </summary>
        public void add_OnConnection(_IDTExtensibility2_OnConnectionEventHandler h) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _IDTExtensibility2_SinkHelper sinkHelper = new _IDTExtensibility2_SinkHelper();
                System.Int32 cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnConnectionDelegate = h;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matches only helpers whose OnConnection delegate is set, using the same unadvise and
        /// release rules as remove_OnBeginShutdown.
        /// </summary>
        public void remove_OnConnection(_IDTExtensibility2_OnConnectionEventHandler h) {
            System.Threading.Monitor.Enter(this);
            try {
                System.Int32 len = this.m_aEventSinkHelpers.Count;
                for (System.Int32 i = 0; (i < len); i = (i + 1)) {
                    _IDTExtensibility2_SinkHelper sinkHelper = ((_IDTExtensibility2_SinkHelper)(this.m_aEventSinkHelpers[i]));
                    if (((sinkHelper.m_OnConnectionDelegate != null) 
                                && sinkHelper.m_OnConnectionDelegate.Equals(h))) {
                        this.m_aEventSinkHelpers.RemoveAt(i);
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if ((len == 1)) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// The cast throws InvalidCastException when the object does not expose the
        /// connection-point container interface. No connection point is looked up until the first
        /// add.
        /// </summary>
        public _IDTExtensibility2_EventProvider(System.Object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)(container));
        }

        /// <summary>
        /// Invokes Finalize on this instance through reflection, then asks the GC to skip
        /// finalizing it later.
        /// </summary>
        public void Dispose() {
            typeof(System.Object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
}
