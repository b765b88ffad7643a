/*
 * Binds the logon dialog COM class to its GUID so managed code can create it with new. Show is
 * extern, and the runtime forwards it to the native object under dispatch ID 3.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [ClassInterfaceAttribute(((short)(0)))]
    [GuidAttribute("9C6DBC21-85BB-4340-A154-BC53EFA90340")]
    [TypeLibTypeAttribute(((short)(2)))]
    [ComImportAttribute()]
    public class LogonDialogClass : ISLogonDialog, LogonDialog {
        
        [DispId(3)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        public virtual extern bool Show();
    }
}
