namespace CrystalEnterpriseControlsLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Coclass interface: it shares the Guid of ISLogonDialog, and creating it creates a
    /// LogonDialogClass.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("31AB1E59-7A15-49A3-8E30-77FFD287496D")]
    [CoClassAttribute(typeof(LogonDialogClass))]
    public interface LogonDialog : ISLogonDialog {
    }
}
