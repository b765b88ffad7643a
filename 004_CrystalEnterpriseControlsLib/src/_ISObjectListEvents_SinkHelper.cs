/*
 * Receives event calls from the native object list for one subscription and forwards each call to
 * the stored delegate. The event provider fills only one delegate field per helper, so the method
 * for the other event finds null and returns without doing anything.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.InteropServices;
    
    
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FHidden)]
    public sealed class _ISObjectListEvents_SinkHelper : _ISObjectListEvents {
        
        public _ISObjectListEvents_InfoObjectSelectEventHandler m_InfoObjectSelectDelegate;
        
        public _ISObjectListEvents_InfoObjectOpenEventHandler m_InfoObjectOpenDelegate;
        
        /// <summary>
        /// This is the cookie from Advise; the provider passes it to Unadvise when this helper's
        /// handler is removed.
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
        /// result is passed by reference so the handler can set the value the native caller reads
        /// back. With no handler, result is left as received.
        /// </summary>
        public void InfoObjectOpen(CrystalInfoStoreLib.InfoObject infoObject, ref bool result) {
            if ((this.m_InfoObjectOpenDelegate != null)) {
                this.m_InfoObjectOpenDelegate(infoObject, ref result);
            }
            else {
                return;
            }
        }
        
        /// <summary>
        /// Internal, so helpers are created only from within this assembly; the cookie starts at 0
        /// and both delegates start as null.
        /// </summary>
        internal _ISObjectListEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_InfoObjectSelectDelegate = null;
            this.m_InfoObjectOpenDelegate = null;
        }
    }
}
