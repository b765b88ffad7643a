/*
 * Binds the new-object dialog COM class to its GUID so managed code can create it with new. Both
 * methods are extern, and the runtime sends each one to the native object under its dispatch ID:
 * ShowUsingParent under 1 and ShowUsingParentID under 2.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [TypeLibTypeAttribute(((short)(530)))]
    [ClassInterfaceAttribute(((short)(0)))]
    [GuidAttribute("3163B48F-F667-4FFE-8581-CAA5E40B58D0")]
    [ComImportAttribute()]
    public class NewEnterpriseObjectDialogClass : ISNewEnterpriseObjectDialog, NewEnterpriseObjectDialog {
        
        [DispId(1)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(((short)(65)))]
        public virtual extern bool ShowUsingParent([In()] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObject pParentObject);
        
        /// <summary>
        /// This call shows the same dialog, but the parent is named by an InfoObjects collection
        /// and an integer rather than by an InfoObject.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(((short)(65)))]
        [DispId(2)]
        public virtual extern bool ShowUsingParentID([In()] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObjects InfoObjects, [In()] int ParentID);
    }
}
