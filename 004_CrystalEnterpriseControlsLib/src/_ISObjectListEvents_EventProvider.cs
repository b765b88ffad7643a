/*
 * Connects managed handlers for the object list's InfoObjectSelect and InfoObjectOpen events to
 * the native control through a COM connection point. The constructor only stores the container.
 * The first add calls Init, which finds the connection point and creates the helper list. Each add
 * then advises a new sink helper that holds a single delegate, so every subscription is its own
 * COM connection with its own cookie. Remove unadvises a matching helper, and when that helper was
 * the last one it releases the connection point so the next add connects again.
 */
namespace CrystalEnterpriseControlsLib {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Collections;
    
    
    internal sealed partial class _ISObjectListEvents_EventProvider : _ISObjectListEvents_Event, IDisposable {
        
        /// <summary>
        /// Set once by the constructor; Init uses it to look up the connection point.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds one sink helper per subscribed handler, for both events, in subscription order. It
        /// is null until the first add and is null again after the last remove.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null means no connection is open, and the add accessors test exactly this to decide
        /// whether to call Init.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Runs only with the instance lock held, and only while m_ConnectionPoint is null.
        /// FindConnectionPoint throws if the container has no matching point, and in that case
        /// neither field below is set.
        /// </summary>
        private void Init() {
            IConnectionPoint pCP = null;
            // These sixteen bytes are the interface ID that FindConnectionPoint asks the container
            // for; the Guid(byte[]) constructor reads them in its fixed byte layout.
            Guid tmp = new Guid(new byte[] {
                        245,
                        206,
                        160,
                        1,
                        214,
                        205,
                        247,
                        78,
                        185,
                        59,
                        152,
                        199,
                        250,
                        187,
                        91,
                        169});
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tmp, out pCP);
            this.m_ConnectionPoint = ((IConnectionPoint)(pCP));
            // A fresh, empty list goes with each new connection, so a reconnect never sees helpers
            // from a released one.
            this.m_aEventSinkHelpers = new ArrayList();
        }
        
        /// <summary>
        /// The custom accessors give every handler its own sink helper and Advise call, rather than
        /// combining handlers into one multicast delegate.
        /// </summary>
        public event _ISObjectListEvents_InfoObjectSelectEventHandler InfoObjectSelect {
            add {
                // Both events lock the same instance, so adds and removes are serialised and Init
                // cannot run twice for one connection.
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _ISObjectListEvents_SinkHelper _SinkHelper = new _ISObjectListEvents_SinkHelper();
                    int cookie = 0;
                    // Advise gives the helper to the native object, which calls it when events
                    // fire. The returned cookie is the only key Unadvise accepts later.
                    this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                    _SinkHelper.m_dwCookie = cookie;
                    _SinkHelper.m_InfoObjectSelectDelegate = value;
                    // The helper is stored only after Advise succeeds; if Advise throws, nothing
                    // is added.
                    this.m_aEventSinkHelpers.Add(_SinkHelper);
                }
                finally {
                    System.Threading.Monitor.Exit(this);
                }
            }
            // Removes the first helper whose select delegate equals value. Delegate.Equals
            // compares target and method, so a new delegate for the same method and object still
            // matches. Nothing happens when no subscriptions exist or nothing matches. Example:
            // with helpers [A, B], removing A unadvises A, and because count was 2 the connection
            // stays open for B. Removing B afterwards sees count 1 and releases the connection
            // point.
            remove {
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        // count is read before RemoveAt, so the test below sees the list size as
                        // it was on entry.
                        int count = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((0 < count)) {
                            do  {
                                _ISObjectListEvents_SinkHelper _SinkHelper = ((_ISObjectListEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                // Helpers created for InfoObjectOpen have a null select delegate
                                // and are skipped here.
                                if (((_SinkHelper.m_InfoObjectSelectDelegate != null) 
                                            && _SinkHelper.m_InfoObjectSelectDelegate.Equals(value))) {
                                    this.m_aEventSinkHelpers.RemoveAt(index);
                                    this.m_ConnectionPoint.Unadvise(_SinkHelper.m_dwCookie);
                                    // Other subscriptions still use the shared connection point,
                                    // so it must stay open.
                                    if ((1 < count)) {
                                        break;
                                    }
                                    // That was the last subscription, so the connection point is
                                    // released and both fields are cleared. The next add then
                                    // reconnects through Init.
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
        /// Follows the same flow as InfoObjectSelect's add, but stores the handler in the helper's
        /// open delegate.
        /// </summary>
        public event _ISObjectListEvents_InfoObjectOpenEventHandler InfoObjectOpen {
            add {
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _ISObjectListEvents_SinkHelper _SinkHelper = new _ISObjectListEvents_SinkHelper();
                    int cookie = 0;
                    this.m_ConnectionPoint.Advise(_SinkHelper, out cookie);
                    _SinkHelper.m_dwCookie = cookie;
                    _SinkHelper.m_InfoObjectOpenDelegate = value;
                    this.m_aEventSinkHelpers.Add(_SinkHelper);
                }
                finally {
                    System.Threading.Monitor.Exit(this);
                }
            }
            // Mirrors the InfoObjectSelect remove but matches on the open delegate. Both events
            // share one helper list, so the connection point is released only when this helper was
            // the only entry.
            remove {
                System.Threading.Monitor.Enter(this);
                try {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        int index = 0;
                        if ((0 < count)) {
                            do  {
                                _ISObjectListEvents_SinkHelper _SinkHelper = ((_ISObjectListEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                                if (((_SinkHelper.m_InfoObjectOpenDelegate != null) 
                                            && _SinkHelper.m_InfoObjectOpenDelegate.Equals(value))) {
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
        /// The cast throws InvalidCastException when container does not implement
        /// IConnectionPointContainer. No connection is made until the first add.
        /// </summary>
        public _ISObjectListEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Calls Finalize directly and then tells the garbage collector to skip finalization, so
        /// that work is not repeated by the collector.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
