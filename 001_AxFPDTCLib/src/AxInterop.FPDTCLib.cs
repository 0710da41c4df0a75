/*
 * Defines two classes, one for each wrapper control, that implement FPDTCLib.INotImplEventAdvise
 * and keep the control passed to their constructor. Neither declares any other member.
 */
using Microsoft.Win32;
using System.Windows.Forms;
using System.ComponentModel.Design;
using System.ComponentModel.Design.Serialization;

namespace AxFPDTCLib {
    public class AxNavBarCtlEventMulticaster : FPDTCLib.INotImplEventAdvise {
        private AxNavBarCtl parent;

        public AxNavBarCtlEventMulticaster(AxNavBarCtl parent) {
            this.parent = parent;
        }
    }
    /// <summary>
    /// Has the same shape as AxNavBarCtlEventMulticaster, but is bound to AxListViewCtl instead.
    /// </summary>
    public class AxListViewCtlEventMulticaster : FPDTCLib.INotImplEventAdvise {
        private AxListViewCtl parent;

        public AxListViewCtlEventMulticaster(AxListViewCtl parent) {
            this.parent = parent;
        }
    }
}
