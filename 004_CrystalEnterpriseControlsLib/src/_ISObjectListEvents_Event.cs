namespace CrystalEnterpriseControlsLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The object list's events as managed events; _ISObjectListEvents_EventProvider connects
    /// them to the control's _ISObjectListEvents connection point.
    /// </summary>
    [ComEventInterfaceAttribute(typeof(_ISObjectListEvents), typeof(_ISObjectListEvents_EventProvider))]
    [ComVisibleAttribute(false)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FHidden)]
    public interface _ISObjectListEvents_Event {
        
        event _ISObjectListEvents_InfoObjectSelectEventHandler InfoObjectSelect;
        
        event _ISObjectListEvents_InfoObjectOpenEventHandler InfoObjectOpen;
    }
}
