namespace CrystalEnterpriseControlsLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The object tree's events as managed events; _InfoTreeEvents_EventProvider connects them
    /// to the control's _InfoTreeEvents connection point.
    /// </summary>
    [ComEventInterfaceAttribute(typeof(_InfoTreeEvents), typeof(_InfoTreeEvents_EventProvider))]
    [ComVisibleAttribute(false)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FHidden)]
    public interface _InfoTreeEvents_Event {
        
        event _InfoTreeEvents_InfoObjectSelectEventHandler InfoObjectSelect;
        
        event _InfoTreeEvents_DblClickEventHandler DblClick;
        
        event _InfoTreeEvents_MouseDownEventHandler MouseDown;
        
        event _InfoTreeEvents_MouseUpEventHandler MouseUp;
    }
}
