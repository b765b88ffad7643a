namespace CrystalEnterpriseControlsLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Coclass interface: it shares the Guid of ISPropertiesDialog, and creating it creates a
    /// PropertiesDialogClass.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("E2CC25E9-4086-11D3-B4AA-00A0C99991A0")]
    [CoClassAttribute(typeof(PropertiesDialogClass))]
    public interface PropertiesDialog : ISPropertiesDialog {
    }
}
