/*
 * Connects managed handlers for four tree control events (InfoObjectSelect, DblClick, MouseDown
 * and MouseUp) to the native control through one COM connection point. Nothing connects at
 * construction. The first add, under the instance lock, calls Init to find the connection point
 * and create the helper list. Each add then advises a new sink helper holding exactly one delegate
 * and records its cookie, so one handler on each of the four events makes four COM connections on
 * a single point. Each remove unadvises the first matching helper, and removing the last remaining
 * helper of any event releases the connection point.
 */
namespace CrystalEnterpriseControlsLib {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Collections;
    
    
    internal sealed partial class _InfoTreeEvents_EventProvider : _InfoTreeEvents_Event, IDisposable {
        
        /// <summary>
        /// Taken from the constructor argument and used only by Init.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// All four events share this list of helpers, one entry per subscription. It is null
        /// before the first add and after the final remove.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Serves as the connected flag: null sends the next add through Init.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Must be called with the lock held. If the container has no point for this interface,
        /// FindConnectionPoint throws before either field changes, so a later add simply tries Init
        /// again.
        /// </summary>
        private void Init() {
            IConnectionPoint pCP = null;
            // This is the outgoing interface ID passed to FindConnectionPoint, built from sixteen
            // bytes in Guid's byte-array layout.
            Guid tmp = new Guid(new byte[] {
                        133,
                        54,
                        18,
                        33,
                        31,
                        220,
                        210,
                        17,
                        189,
                        183,
                        0,
                        16,
                        164,
                        242,
                        158,
                        112});
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tmp, out pCP);
            this.m_ConnectionPoint = ((IConnectionPoint)(pCP));
            // A new list is created only together with a new connection, which keeps the list and
            // the connection point set or null together.
            this.m_aEventSinkHelpers = new ArrayList();
        }
        
        /// <summary>
        /// Each handler added here gets its own sink helper and COM connection. Adding the same
        /// handler twice creates two helpers, and it takes two removes to detach both.
        /// </summary>
        public event _InfoTreeEvents_InfoObjectSelectEventHandler InfoObjectSelect {
            add {
                // One lock object covers all four events, so the Init check and the list changes
                // cannot interleave between threads.
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _InfoTreeEvents_SinkHelper _SinkHelper = new _InfoTreeEvents_SinkHelper();
                    int cookie = 0;
                    // The native object keeps the helper and calls it as events fire. The cookie
                    // identifies this one connection when it is unadvised.
                    this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                    _SinkHelper.m_dwCookie = cookie;
                    _SinkHelper.m_InfoObjectSelectDelegate = value;
                    // Reached only if Advise succeeded, so every stored helper has a valid cookie.
                    this.m_aEventSinkHelpers.Add(_SinkHelper);
                }
                finally {
                    System.Threading.Monitor.Exit(this);
                }
            }
            // Scans for the first helper whose select delegate equals value. A helper with a null
            // delegate never matches, so removing null does nothing. Example: subscribe OnSelect,
            // then OnDown, giving list [S, D]. Removing OnSelect matches at index 0, unadvises S,
            // and keeps the point open because count was 2. Removing OnDown then sees count 1 and
            // releases it.
            remove {
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        // This count stays fixed for the whole scan, even after RemoveAt shrinks
                        // the list.
                        int count = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((0 < count)) {
                            do  {
                                _InfoTreeEvents_SinkHelper _SinkHelper = ((_InfoTreeEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // Helpers made for DblClick, MouseDown or MouseUp hold null here
                                // and are passed over.
                                if (((_SinkHelper.m_InfoObjectSelectDelegate != null) 
                                            && _SinkHelper.m_InfoObjectSelectDelegate.Equals(value))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(_SinkHelper.m_dwCookie);
                                    // Other helpers of any event type still depend on the
                                    // connection point.
                                    if ((1 < count)) {
                                        break;
                                    }
                                    // The removed helper was the only one, so the runtime's
                                    // reference is released and both fields are reset for a fresh
                                    // Init.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                    break;
                                }
                                index = (index + 1);
                            }
                            while ((index < count));
                        }
                    }
                }
                finally {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Same connect-on-first-add pattern as InfoObjectSelect; the handler's bool result is
        /// passed back to the native control through the sink helper.
        /// </summary>
        public event _InfoTreeEvents_DblClickEventHandler DblClick {
            add {
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    // A new helper per subscription keeps each DblClick handler on its own cookie.
                    _InfoTreeEvents_SinkHelper _SinkHelper = new _InfoTreeEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                    _SinkHelper.m_dwCookie = cookie;
                    // Only the DblClick slot is filled, so this helper ignores the other three
                    // events.
                    _SinkHelper.m_DblClickDelegate = value;
                    this.m_aEventSinkHelpers.Add(_SinkHelper);
                }
                finally {
                    System.Threading.Monitor.Exit(this);
                }
            }
            // Detaches the first helper whose DblClick delegate equals value, and does nothing if
            // none does.
            remove {
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((0 < count)) {
                            do  {
                                _InfoTreeEvents_SinkHelper _SinkHelper = ((_InfoTreeEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // The null check skips helpers that belong to other events before
                                // Equals is called.
                                if (((_SinkHelper.m_DblClickDelegate != null) 
                                            && _SinkHelper.m_DblClickDelegate.Equals(value))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(_SinkHelper.m_dwCookie);
                                    // More than one helper was present on entry, so the shared
                                    // connection must stay open.
                                    if ((1 < count)) {
                                        break;
                                    }
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                    break;
                                }
                                index = (index + 1);
                            }
                            while ((index < count));
                        }
                    }
                }
                finally {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Subscribes a MouseDown handler through a helper of its own, connecting first if no
        /// connection point is open.
        /// </summary>
        public event _InfoTreeEvents_MouseDownEventHandler MouseDown {
            add {
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _InfoTreeEvents_SinkHelper _SinkHelper = new _InfoTreeEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                    _SinkHelper.m_dwCookie = cookie;
                    // This helper forwards only MouseDown; its other delegate fields stay null.
                    _SinkHelper.m_MouseDownDelegate = value;
                    this.m_aEventSinkHelpers.Add(_SinkHelper);
                }
                finally {
                    System.Threading.Monitor.Exit(this);
                }
            }
            // Detaches the first MouseDown helper whose delegate equals value. If it was the sole
            // helper in the list, the connection point is released.
            remove {
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((0 < count)) {
                            do  {
                                _InfoTreeEvents_SinkHelper _SinkHelper = ((_InfoTreeEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // Only helpers carrying a MouseDown delegate can match here.
                                if (((_SinkHelper.m_MouseDownDelegate != null) 
                                            && _SinkHelper.m_MouseDownDelegate.Equals(value))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(_SinkHelper.m_dwCookie);
                                    if ((1 < count)) {
                                        break;
                                    }
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                    break;
                                }
                                index = (index + 1);
                            }
                            while ((index < count));
                        }
                    }
                }
                finally {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Subscribes a MouseUp handler the same way, opening the connection point on first use.
        /// </summary>
        public event _InfoTreeEvents_MouseUpEventHandler MouseUp {
            add {
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _InfoTreeEvents_SinkHelper _SinkHelper = new _InfoTreeEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                    _SinkHelper.m_dwCookie = cookie;
                    // Only the MouseUp slot is set, so this helper answers MouseUp and no other
                    // event.
                    _SinkHelper.m_MouseUpDelegate = value;
                    this.m_aEventSinkHelpers.Add(_SinkHelper);
                }
                finally {
                    System.Threading.Monitor.Exit(this);
                }
            }
            // Detaches the first MouseUp helper equal to value. Any helpers left in the list keep
            // the connection point open.
            remove {
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((0 < count)) {
                            do  {
                                _InfoTreeEvents_SinkHelper _SinkHelper = ((_InfoTreeEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // A helper matches only if it was created by MouseUp's add and
                                // holds an equal delegate.
                                if (((_SinkHelper.m_MouseUpDelegate != null) 
                                            && _SinkHelper.m_MouseUpDelegate.Equals(value))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(_SinkHelper.m_dwCookie);
                                    if ((1 < count)) {
                                        // count counts helpers for all four events, so the point
                                        // stays open while any of them remain.
                                        break;
                                    }
                                    // No subscriptions are left on any event, so the connection
                                    // point is released and the list is dropped.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                    break;
                                }
                                index = (index + 1);
                            }
                            while ((index < count));
                        }
                    }
                }
                finally {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
        
        /// <summary>
        /// Stores the container cast to IConnectionPointContainer, which throws if the object lacks
        /// that interface. Connecting waits for the first add.
        /// </summary>
        public _InfoTreeEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Calls Finalize directly and then suppresses the collector's own finalization of this
        /// instance.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
