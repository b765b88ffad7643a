/*
 * Declares the COM interface of a schedule dialog. Its single Show call takes the bCreateNew flag
 * and returns a boolean from the native component.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [ComImportAttribute()]
    [GuidAttribute("E2CC25E5-4086-11D3-B4AA-00A0C99991A0")]
    [TypeLibTypeAttribute(((short)(4688)))]
    public interface ISScheduleDialog {
        [DispId(1)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(((short)(65)))]
        bool Show([In()] bool bCreateNew);
    }
}
