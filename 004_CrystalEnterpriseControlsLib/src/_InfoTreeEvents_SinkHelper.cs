/*
 * Receives calls from the native tree control for one subscription and forwards each call to that
 * subscription's delegate. The event provider fills one of the four delegate fields and the
 * cookie, so the methods whose delegate is null return at once.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.InteropServices;
    
    
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FHidden)]
    public sealed class _InfoTreeEvents_SinkHelper : _InfoTreeEvents {
        
        public _InfoTreeEvents_InfoObjectSelectEventHandler m_InfoObjectSelectDelegate;
        
        public _InfoTreeEvents_DblClickEventHandler m_DblClickDelegate;
        
        public _InfoTreeEvents_MouseDownEventHandler m_MouseDownDelegate;
        
        public _InfoTreeEvents_MouseUpEventHandler m_MouseUpDelegate;
        
        /// <summary>
        /// Holds the cookie returned by Advise, which Unadvise needs when this helper is removed.
        /// </summary>
        public int m_dwCookie;
        
        public void InfoObjectSelect(CrystalInfoStoreLib.InfoObject infoObject) {
            if ((this.m_InfoObjectSelectDelegate != null)) {
                this.m_InfoObjectSelectDelegate(infoObject);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// Returns the handler's bool to the native caller, or false when this helper has no
        /// DblClick handler.
        /// </summary>
        public bool DblClick(CrystalInfoStoreLib.InfoObject infoObject) {
            if ((this.m_DblClickDelegate != null)) {
                return this.m_DblClickDelegate(infoObject);
            }
            else {
                return false;
            }
        }
        
        /// <summary>
        /// Button, shift state and x, y coordinates are passed on exactly as the native control
        /// sent them.
        /// </summary>
        public void MouseDown(short button, short shift, int x, int y) {
            if ((this.m_MouseDownDelegate != null)) {
                this.m_MouseDownDelegate(button, shift, x, y);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// Passes the same four arguments on to the MouseUp handler, and does nothing when none is
        /// set.
        /// </summary>
        public void MouseUp(short button, short shift, int x, int y) {
            if ((this.m_MouseUpDelegate != null)) {
                this.m_MouseUpDelegate(button, shift, x, y);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// Internal, so helpers are created only inside this assembly; the cookie and all four
        /// delegates start empty.
        /// </summary>
        internal _InfoTreeEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_InfoObjectSelectDelegate = null;
            this.m_DblClickDelegate = null;
            this.m_MouseDownDelegate = null;
            this.m_MouseUpDelegate = null;
        }
    }
}
