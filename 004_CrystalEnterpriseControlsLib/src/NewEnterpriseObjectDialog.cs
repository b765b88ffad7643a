namespace CrystalEnterpriseControlsLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Coclass interface: it shares the Guid of ISNewEnterpriseObjectDialog, and creating it creates a
    /// NewEnterpriseObjectDialogClass.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("652A8751-4382-11D3-B4AB-00A0C99991A0")]
    [CoClassAttribute(typeof(NewEnterpriseObjectDialogClass))]
    public interface NewEnterpriseObjectDialog : ISNewEnterpriseObjectDialog {
    }
}
