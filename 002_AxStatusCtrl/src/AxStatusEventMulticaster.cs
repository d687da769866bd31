/*
 * Receives the control's COM events through the StatusCtrl.__Status interface and forwards each
 * one to the owning AxStatus via its Raise methods, wrapping the arguments in an event object.
 */
namespace AxStatusCtrl
{
    using System;
    using System.Windows.Forms;
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None)]
    public class AxStatusEventMulticaster : StatusCtrl.__Status
    {
        private AxStatus parent;

        public AxStatusEventMulticaster(AxStatus parent)
        {
            this.parent = parent;
        }


        public virtual void MtClick()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnMtClick(parent, e);
        }

        public virtual  void TannPMouseDown(ref short index, ref short button, ref  short shift, ref  float x, ref float y)
        {
            __Status_TannPMouseDownEvent e = new __Status_TannPMouseDownEvent(index, button, shift, x, y);
            parent.RaiseOnTannPMouseDown(parent, e);
            // Copied back after handlers run, so any value a handler changed goes back to the COM
            // caller through the ref arguments.
            index = e.index;
            button = e.button;
            shift = e.shift;
            x = e.x;
            y = e.y;
        }

        public virtual void TnLClick(ref short index)
        {
            __Status_TnLClickEvent e = new __Status_TnLClickEvent(index);
            parent.RaiseOnTnLClick(parent, e);
            // Same write-back: a handler may change index.
            index = e.index;
        }
    }
}
