using System;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace GlassUI.Design
{
    /// <summary>
    /// Designer for controls with a drawn non-client header, such as HeaderPanel: the header
    /// answers hit tests as client area, so the designer can select and drag the control by it.
    /// </summary>
    internal class NonClientControlDesigner : ScrollableControlDesigner
    {
        protected override void WndProc(ref Message m)
        {
            base.WndProc(ref m);

            // HTBORDER (18), which HeaderPanel gives its header, becomes HTCLIENT (1).
            if (m.Msg == 0x0084 && m.Result.ToInt32() == 18) //WM_NCHITTEST
                m.Result = new IntPtr((int)NativeMethods.USER32.HitTest.HTCLIENT);
        }
    }
}
