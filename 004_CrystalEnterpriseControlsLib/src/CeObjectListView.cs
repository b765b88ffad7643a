/*
 * Lists four view modes for an object list, numbered 0 through 3.
 */
namespace CrystalEnterpriseControlsLib {
    public enum CeObjectListView {
        
        ceListViewIcon = 0,
        
        ceListViewSmallIcon = 1,
        
        ceListViewList = 2,
        
        ceListViewReport = 3,
    }
}
