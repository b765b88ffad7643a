namespace CrystalEnterpriseControlsLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Coclass interface: it shares the Guid of ISObjectTree, and creating it creates a
    /// ObjectTreeClass.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("21123692-DC1F-11D2-BDB7-0010A4F29E70")]
    [CoClassAttribute(typeof(ObjectTreeClass))]
    public interface ObjectTree : ISObjectTree, _InfoTreeEvents_Event {
    }
}
