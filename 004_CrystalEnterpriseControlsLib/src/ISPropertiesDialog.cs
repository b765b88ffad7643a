/*
 * Declares the COM interface of a properties dialog. Its one Show call opens the dialog in the
 * native component and returns a boolean.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [ComImportAttribute()]
    [TypeLibTypeAttribute(((short)(4688)))]
    [GuidAttribute("E2CC25E9-4086-11D3-B4AA-00A0C99991A0")]
    public interface ISPropertiesDialog {
        [TypeLibFuncAttribute(((short)(65)))]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(2)]
        bool Show();
    }
}
