/*
 * Declares the COM interface of a dialog that creates a new enterprise object under a parent.
 * Callers can name the parent either as an InfoObject or as an InfoObjects collection plus an
 * integer parent ID.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [ComImportAttribute()]
    [TypeLibTypeAttribute(((short)(4688)))]
    [GuidAttribute("652A8751-4382-11D3-B4AB-00A0C99991A0")]
    public interface ISNewEnterpriseObjectDialog {
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [TypeLibFuncAttribute(((short)(65)))]
        bool ShowUsingParent([In()] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObject pParentObject);
        
        /// <summary>
        /// This is the other way to call the dialog, for callers that hold a collection and a
        /// numeric parent ID instead of the parent object itself.
        /// </summary>
        [TypeLibFuncAttribute(((short)(65)))]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(2)]
        bool ShowUsingParentID([In()] [MarshalAs(UnmanagedType.Interface)] CrystalInfoStoreLib.InfoObjects InfoObjects, [In()] int ParentID);
    }
}
