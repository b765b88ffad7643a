/*
 * Declares .NET bindings for COM controls and dialogs, so managed code can create them and receive
 * their events. The interfaces are dispatch-only, so each call or event is matched to its COM
 * member by its DispId, not by its position in the interface. Each delegate has the same
 * parameters as one event method, and those delegates are the types of the events that
 * ObjectTreeClass exposes. The classes have no method bodies; the runtime forwards each call to
 * the COM object named by the class's Guid.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("01A0CEF5-CDD6-4EF7-B93B-98C7FABB5BA9")]
    public interface _ISObjectListEvents {
        
        /// <summary>
        /// Because the interface is dispatch-only, this DispId must match the one the control
        /// fires; a wrong value means the handler is never reached.
        /// </summary>
        [DispId(1)]
        void InfoObjectSelect([In] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObject Object);
        
        /// <summary>
        /// Expand is passed in and out by reference, so a handler can change it and the new value
        /// is returned to the control that raised the event.
        /// </summary>
        [DispId(2)]
        void InfoObjectOpen(
            [In] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObject Object, 
            [In] [Out] ref bool Expand);
    }

    /// <summary>
    /// ComVisible(false) keeps the delegate out of the COM type information; it exists only to give
    /// .NET handlers the event's signature.
    /// </summary>
    [ComVisible(false)]
    public delegate void _ISObjectListEvents_InfoObjectSelectEventHandler([In] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObject Object);

    [ComVisible(false)]
    public delegate void _ISObjectListEvents_InfoObjectOpenEventHandler(
        [In] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObject Object, 
        [In] [Out] ref bool Expand);

    /// <summary>
    /// Source interface for the tree control's events. PreserveSig keeps each method's declared
    /// return type as it is, with no HRESULT-to-exception translation.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("21123685-DC1F-11D2-BDB7-0010A4F29E70")]
    public interface _InfoTreeEvents {
        
        [DispId(1)]
        [PreserveSig]
        void InfoObjectSelect([In] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObject Object);
        
        /// <summary>
        /// Unlike the other events, this one returns a bool from the handler to the control.
        /// </summary>
        [DispId(2)]
        [PreserveSig]
        bool DblClick([In] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObject Object);
        
        /// <summary>
        /// Button and Shift arrive as 16-bit values. The ComAliasName attributes mark x and y as
        /// pixel coordinates.
        /// </summary>
        [DispId(-605)]
        [PreserveSig]
        void MouseDown(
            [In] short Button, 
            [In] short Shift, 
            [In] [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, 
            [In] [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
        
        [DispId(-607)]
        [PreserveSig]
        void MouseUp(
            [In] short Button, 
            [In] short Shift, 
            [In] [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, 
            [In] [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);
    }

    [ComVisible(false)]
    public delegate void _InfoTreeEvents_InfoObjectSelectEventHandler([In] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObject Object);

    [ComVisible(false)]
    public delegate void _InfoTreeEvents_MouseUpEventHandler([In] short Button, [In] short Shift, [In] [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [In] [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    /// <summary>
    /// If several handlers are attached, the multicast delegate returns the value of the last
    /// handler called, so earlier handlers' results are lost.
    /// </summary>
    [ComVisible(false)]
    public delegate bool _InfoTreeEvents_DblClickEventHandler([In] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObject Object);

    [ComVisible(false)]
    public delegate void _InfoTreeEvents_MouseDownEventHandler([In] short Button, [In] short Shift, [In] [ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [In] [ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    /// <summary>
    /// Creating this class with new makes the runtime create the COM object whose class ID is the
    /// Guid. ClassInterfaceType.None means only the listed interfaces are exposed, and the Hidden
    /// and Restricted flags keep it out of ordinary type browsing.
    /// </summary>
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FRestricted | TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FCanCreate)]
    [Guid("41A16AF7-81DF-49D9-90CD-8EE5334F7BED")]
    public class PropertiesDialogClass : ISPropertiesDialog, PropertiesDialog {
        
        /// <summary>
        /// InternalCall with extern means there is no managed body; the runtime dispatches the call
        /// to the COM object under DispId 2.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden | TypeLibFuncFlags.FRestricted)]
        [DispId(2)]
        public virtual extern bool Show();
    }

    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FRestricted | TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FCanCreate)]
    [Guid("F5B042C3-7B3B-43A0-A4CD-F625578B7F07")]
    public class ScheduleDialogClass : ISScheduleDialog, ScheduleDialog {
        
        /// <summary>
        /// bCreateNew is passed to the dialog unchanged; the returned bool is whatever the dialog
        /// reports.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden | TypeLibFuncFlags.FRestricted)]
        public virtual extern bool Show([In] bool bCreateNew);
    }

    /// <summary>
    /// ComSourceInterfaces names _InfoTreeEvents as the event source, and the list is ended by the
    /// double null. The runtime uses this name to connect .NET event handlers to the control.
    /// </summary>
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("CrystalEnterpriseControlsLib._InfoTreeEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("FA6920A3-730E-40B1-99FA-A093B8B30EC6")]
    public class ObjectTreeClass : ISObjectTree, ObjectTree, _InfoTreeEvents_Event {
        
        /// <summary>
        /// SpecialName with the let_ prefix marks a by-value property assignment: the IFontDisp
        /// object itself is handed to the control.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(-512)]
        public virtual extern void let_Font([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] stdole.IFontDisp ppFont);
        
        /// <summary>
        /// AddSession, FindDialog and SetRootFilter each take a session object, so the caller picks
        /// which session each call applies to.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void AddSession([In] [MarshalAs(UnmanagedType.Interface)] CrystalEnterpriseLib.EnterpriseSession pInfoSession);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        public virtual extern void RemoveAllSessions();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        public virtual extern void RemoveCurrentSession();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern void AddColumn([MarshalAs(UnmanagedType.BStr)] string szHeader, [MarshalAs(UnmanagedType.BStr)] string szProperty);
        
        /// <summary>
        /// The result is an int rather than a bool, so callers get the control's raw number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        public virtual extern int IsLoggedOn();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(14)]
        public virtual extern void DoAction([In] int lActionID);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(15)]
        public virtual extern void FindDialog([In] [MarshalAs(UnmanagedType.Interface)] CrystalEnterpriseLib.EnterpriseSession pInfoSession);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(17)]
        public virtual extern void SetRootFilter([In] [MarshalAs(UnmanagedType.Interface)] CrystalEnterpriseLib.EnterpriseSession pInfoSession, [In] [MarshalAs(UnmanagedType.BStr)] string bstrRootFilter);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(20)]
        public virtual extern void AddBorder();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(21)]
        public virtual extern void DeleteRenameOption();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern void Logon();
        
        /// <summary>
        /// pObj defaults to null, so a call to Refresh() with no argument sends a null object to
        /// the control.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(31)]
        public virtual extern void Refresh([In] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObject pObj = null);
        
        /// <summary>
        /// Attaching a handler to these events hooks it to the _InfoTreeEvents source, and each
        /// delegate's signature matches its event method.
        /// </summary>
        public virtual extern event _InfoTreeEvents_InfoObjectSelectEventHandler InfoObjectSelect;
        
        public virtual extern event _InfoTreeEvents_DblClickEventHandler DblClick;
        
        public virtual extern event _InfoTreeEvents_MouseDownEventHandler MouseDown;
        
        public virtual extern event _InfoTreeEvents_MouseUpEventHandler MouseUp;
    }
}
