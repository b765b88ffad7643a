namespace CrystalEnterpriseControlsLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Coclass interface: it shares the Guid of ISScheduleDialog, and creating it creates a
    /// ScheduleDialogClass.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("E2CC25E5-4086-11D3-B4AA-00A0C99991A0")]
    [CoClassAttribute(typeof(ScheduleDialogClass))]
    public interface ScheduleDialog : ISScheduleDialog {
    }
}
