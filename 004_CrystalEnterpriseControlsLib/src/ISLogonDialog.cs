/*
 * Declares the COM interface of a logon dialog: its single Show call goes to the native component
 * and returns a boolean.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [ComImportAttribute()]
    [TypeLibTypeAttribute(((short)(4160)))]
    [GuidAttribute("31AB1E59-7A15-49A3-8E30-77FFD287496D")]
    public interface ISLogonDialog {
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(3)]
        bool Show();
    }
}
