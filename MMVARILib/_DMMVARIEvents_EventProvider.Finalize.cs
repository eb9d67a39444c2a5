[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("AxMMVARILib")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")]

namespace MMVARILib {

    internal sealed partial class _DMMVARIEvents_EventProvider {
        
        /// <summary>
        /// Releases the wrapper's reference to a COM connection point; a managed one (the modem
        /// stand-in's) holds none, and ReleaseComObject refuses it.
        /// </summary>
        private static void ReleaseConnectionPoint(object connectionPoint) {
            if (System.Runtime.InteropServices.Marshal.IsComObject(connectionPoint)) {
                System.Runtime.InteropServices.Marshal.ReleaseComObject(connectionPoint);
            }
        }

        /// <summary>
        /// Unadvises every sink still advised and drops the connection point, so the next add
        /// looks it up again. Dispose calls it; it is a plain method, not the destructor.
        /// </summary>
        public void Finalize() {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint != null)) {
                    foreach (MMVARILib._DMMVARIEvents_SinkHelper helper in this.m_aEventSinkHelpers) {
                        this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    }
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
