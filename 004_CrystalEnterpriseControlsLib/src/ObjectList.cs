namespace CrystalEnterpriseControlsLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Coclass interface: it shares the Guid of ISObjectList, and creating it creates a
    /// ObjectListClass.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("F0E9DE5F-92D7-41DE-83CE-93B01121B807")]
    [CoClassAttribute(typeof(ObjectListClass))]
    public interface ObjectList : ISObjectList, _ISObjectListEvents_Event {
    }
}
