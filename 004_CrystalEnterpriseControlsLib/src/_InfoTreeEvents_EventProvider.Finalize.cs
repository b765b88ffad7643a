namespace CrystalEnterpriseControlsLib {
    using System.Runtime.InteropServices;
    
    
    internal sealed partial class _InfoTreeEvents_EventProvider {
        
        /// <summary>
        /// The cleanup that Dispose calls: unadvises every sink helper still attached and releases
        /// the connection point, leaving the provider as it was before the first add.
        /// </summary>
        private void Finalize() {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do  {
                            _InfoTreeEvents_SinkHelper _SinkHelper = ((_InfoTreeEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            this.m_ConnectionPoint.Unadvise(_SinkHelper.m_dwCookie);
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                    this.m_ConnectionPoint = null;
                    this.m_aEventSinkHelpers = null;
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
    }
}
