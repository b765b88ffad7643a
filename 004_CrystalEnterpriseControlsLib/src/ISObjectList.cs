/*
 * Declares a COM interface for an object list control with three calls: assigning its font,
 * logging on, and moving up. Each call reaches the native control through the dispatch ID in its
 * attribute.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [ComImportAttribute()]
    [GuidAttribute("F0E9DE5F-92D7-41DE-83CE-93B01121B807")]
    [TypeLibTypeAttribute(((short)(4160)))]
    public interface ISObjectList {
        /// <summary>
        /// The let_ prefix and SpecialName make this the value-assigning accessor of the font
        /// property. The font crosses as an IFontDisp interface pointer.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(-512)]
        [SpecialName()]
        void let_Font([In()] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] stdole.IFontDisp ppFont);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(2)]
        void Logon();
        
        [DispId(30)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        void MoveUp();
    }
}
