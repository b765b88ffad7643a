/*
 * Binds the object list COM class to its GUID and exposes its methods together with its events.
 * ComSourceInterfaces names _ISObjectListEvents as the outgoing interface. A handler attached to
 * InfoObjectSelect or InfoObjectOpen is therefore wired through a COM connection point, and a sink
 * helper forwards each native event call to it.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [TypeLibTypeAttribute(((short)(2)))]
    [ComSourceInterfaces("CrystalEnterpriseControlsLib._ISObjectListEvents\0\0")]
    [GuidAttribute("7779CD28-D5E7-428D-8934-D72031B7B750")]
    [ClassInterfaceAttribute(((short)(0)))]
    [ComImportAttribute()]
    public class ObjectListClass : ISObjectList, ObjectList, _ISObjectListEvents_Event {
        
        [DispId(-512)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [SpecialName()]
        public virtual extern void let_Font([In()] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] stdole.IFontDisp ppFont);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern void Logon();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(30)]
        public virtual extern void MoveUp();
        
        /// <summary>
        /// Handlers get the InfoObject that the native list reports. InfoObjectOpen handlers also
        /// get a bool by reference.
        /// </summary>
        public virtual extern event _ISObjectListEvents_InfoObjectSelectEventHandler InfoObjectSelect;
        
        public virtual extern event _ISObjectListEvents_InfoObjectOpenEventHandler InfoObjectOpen;
    }
}
