/*
 * Hosts a COM control in Windows Forms through AxHost and passes its properties, methods and
 * events through to .NET callers. AttachInterfaces stores the control's _Status interface in ocx.
 * Every property, method and indexed accessor then checks ocx and calls into it, and throws
 * InvalidActiveXStateException while ocx is null. CreateSink connects an AxStatusEventMulticaster
 * to the control's __Status event interface. The internal Raise methods hand events to the
 * subscribers held in the three handler fields, and DetachSink ends the connection through the
 * stored cookie.
 */
namespace AxStatusCtrl
{
    using StatusCtrl;
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security.Permissions;
    using System.Windows.Forms;

    /// <summary>
    /// The CLSID in ClsidAttribute and the string passed to the base constructor are the same value
    /// and must be kept identical. DefaultEvent makes MtClick the event the designer wires up by
    /// default.
    /// </summary>
    [DesignTimeVisible(true), DefaultEvent("MtClick"), AxHost.ClsidAttribute("{0a046d5e-5f56-44f0-a659-1b021208526a}")]
    public class AxStatus : AxHost
    {
        /// <summary>
        /// Null until AttachInterfaces casts the hosted object to _Status successfully. Each member
        /// below reads it first and throws instead of calling through while it is null.
        /// </summary>
        private StatusCtrl._Status ocx;
        /// <summary>
        /// The sink object created in CreateSink, which is built with a reference to this control.
        /// </summary>
        private AxStatusEventMulticaster eventMulticaster;
        /// <summary>
        /// Holds the live connection between the sink and the control's event source; DetachSink
        /// needs it to disconnect.
        /// </summary>
        private ConnectionPointCookie cookie;
        /// <summary>
        /// These three delegates back the custom events below and are null whenever no handler is
        /// subscribed.
        /// </summary>
        private EventHandler mtClickHandler;
        private __Status_TannPMouseDownEventHandler tannPMouseDownHandler;
        private __Status_TnLClickEventHandler tnLClickHandler;

        /// <summary>
        /// The base constructor receives the CLSID string, which it uses to create the COM object.
        /// </summary>
        public AxStatus() : base("0a046d5e-5f56-44f0-a659-1b021208526a")
        {
        }

        /// <summary>
        /// Each property follows the same pattern: check ocx, report PropertyGet or PropertySet in
        /// the exception, then read or write the control. Hidden serialization keeps the designer
        /// from writing these values into generated code, where reading them without a live control
        /// would throw.
        /// </summary>
        [DispId(0x68030029), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float MtLeft
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MtLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MtLeft;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MtLeft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MtLeft = value;
            }
        }

        [DispId(0x68030028), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float MtWidth
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MtWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MtWidth;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MtWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MtWidth = value;
            }
        }

        /// <summary>
        /// Strings pass through unchanged in both directions, so any handling of null or empty text
        /// is up to the control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x68030027)]
        public virtual string MtCaption
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MtCaption", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MtCaption;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MtCaption", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MtCaption = value;
            }
        }

        /// <summary>
        /// The control stores this colour as an unsigned OLE colour, as ComAliasName notes, so both
        /// accessors convert between that value and System.Drawing.Color.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("System.UInt32"), DispId(0x68030026)]
        public virtual Color MtBackColor
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MtBackColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // OLE colours pack the channels as 0x00BBGGRR, so a stored value of 0x000000FF
                // comes back as pure red (R=255, G=0, B=0).
                return AxHost.GetColorFromOleColor(this.ocx.MtBackColor);
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MtBackColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // This is the reverse conversion: Color.Red is written to the control as
                // 0x000000FF.
                this.ocx.MtBackColor = AxHost.GetOleColorFromColor(value);
            }
        }

        [DispId(0x68030025), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string MtTag
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MtTag", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MtTag;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("MtTag", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MtTag = value;
            }
        }

        /// <summary>
        /// Add and remove are synchronized on this instance, so concurrent subscriptions cannot
        /// lose one another's updates to the backing field.
        /// </summary>
        public event EventHandler MtClick
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                // Delegate.Combine returns value itself when the field is null, so the first
                // subscriber simply becomes the field.
                this.mtClickHandler = (EventHandler)Delegate.Combine(this.mtClickHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                // Removing a handler that was never added leaves the field as it was, and removing
                // the last one sets it back to null, which the Raise methods test for.
                this.mtClickHandler = (EventHandler)Delegate.Remove(this.mtClickHandler, value);
            }
        }

        /// <summary>
        /// Subscribers receive a __Status_TannPMouseDownEvent carrying index, button, shift, x and
        /// y.
        /// </summary>
        public event __Status_TannPMouseDownEventHandler TannPMouseDown
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.tannPMouseDownHandler = (__Status_TannPMouseDownEventHandler)Delegate.Combine(this.tannPMouseDownHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.tannPMouseDownHandler = (__Status_TannPMouseDownEventHandler)Delegate.Remove(this.tannPMouseDownHandler, value);
            }
        }

        /// <summary>
        /// Subscribers receive a __Status_TnLClickEvent carrying only an index.
        /// </summary>
        public event __Status_TnLClickEventHandler TnLClick
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.tnLClickHandler = (__Status_TnLClickEventHandler)Delegate.Combine(this.tnLClickHandler, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.tnLClickHandler = (__Status_TnLClickEventHandler)Delegate.Remove(this.tnLClickHandler, value);
            }
        }

        /// <summary>
        /// The argument goes by ref, so any value the control writes back replaces the caller's
        /// variable after the call.
        /// </summary>
        public virtual void ResizeTeethBoxes(ref int lngWidth)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ResizeTeethBoxes", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ResizeTeethBoxes(ref lngWidth);
        }

        /// <summary>
        /// Each X method takes idx by ref and forwards it unchanged. For example, after short idx =
        /// 3; XReset(ref idx); the variable holds whatever the control left in it, which may or may
        /// not still be 3.
        /// </summary>
        public virtual void XReset(ref short idx)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XReset", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XReset(ref idx);
        }

        public virtual void XBroledd(ref short idx)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XBroledd", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XBroledd(ref idx);
        }

        public virtual void XBropillar(ref short idx)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XBropillar", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XBropillar(ref idx);
        }

        /// <summary>
        /// Here idx comes first and farge second. XFlate, XKaries and XObs put farge first, so
        /// arguments must follow each method's own order.
        /// </summary>
        public virtual void XEndo(ref short idx, ref int farge)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XEndo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XEndo(ref idx, ref farge);
        }

        public virtual void XEx(ref short idx)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XEx", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XEx(ref idx);
        }

        /// <summary>
        /// The argument order farge, idx, fl is passed straight through; swapping idx and fl would
        /// not be caught, because both are short.
        /// </summary>
        public virtual void XFlate(ref int farge, ref short idx, ref short fl)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XFlate", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XFlate(ref farge, ref idx, ref fl);
        }

        /// <summary>
        /// This is the only X method with four arguments; codeX is passed by ref like the others.
        /// </summary>
        public virtual void XKaries(ref int farge, ref short idx, ref short fl, ref short codeX)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XKaries", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XKaries(ref farge, ref idx, ref fl, ref codeX);
        }

        public virtual void XKrone(ref short idx)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XKrone", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XKrone(ref idx);
        }

        public virtual void XManglende(ref short idx)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XManglende", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XManglende(ref idx);
        }

        public virtual void XMTann(ref short idx)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XMTann", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XMTann(ref idx);
        }

        public virtual void XObs(ref int farge, ref short idx, ref short fl)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XObs", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XObs(ref farge, ref idx, ref fl);
        }

        public virtual void XProtese(ref short idx)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XProtese", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XProtese(ref idx);
        }

        public virtual void XRotrest(ref short idx)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XRotrest", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XRotrest(ref idx);
        }

        public virtual void XSTann(ref short idx)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XSTann", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XSTann(ref idx);
        }

        /// <summary>
        /// It has the same signature and argument order as XEndo, but calls the control's separate
        /// XEndoF member.
        /// </summary>
        public virtual void XEndoF(ref short idx, ref int farge)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XEndoF", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XEndoF(ref idx, ref farge);
        }

        public virtual void XTraume(ref short idx, ref int farge)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XTraume", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XTraume(ref idx, ref farge);
        }

        public virtual void XSkrue(ref short idx, ref int farge)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XSkrue", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XSkrue(ref idx, ref farge);
        }

        public virtual void XKirurgi(ref short idx, ref int farge)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XKirurgi", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XKirurgi(ref idx, ref farge);
        }

        public virtual void XAgenesi(ref short idx, ref int farge)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("XAgenesi", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.XAgenesi(ref idx, ref farge);
        }

        /// <summary>
        /// Unlike MtBackColor, no Color conversion happens here, so backColor reaches the control
        /// as the raw int the caller supplies.
        /// </summary>
        public virtual void SetTnLBackColor(ref short idx, ref int backColor)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetTnLBackColor", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetTnLBackColor(ref idx, ref backColor);
        }

        /// <summary>
        /// TnLLeft and TnLWidth exist only as get_ and set_ method pairs keyed by a short index; no
        /// wrapper property is offered for them.
        /// </summary>
        public virtual float get_TnLLeft(ref short index)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("get_TnLLeft", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_TnLLeft(ref index);
        }

        /// <summary>
        /// The new value param0 goes by value, and only the index goes by ref.
        /// </summary>
        public virtual void set_TnLLeft(ref short index, float param0)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("set_TnLLeft", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_TnLLeft(ref index, param0);
        }

        public virtual float get_TnLWidth(ref short index)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("get_TnLWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_TnLWidth(ref index);
        }

        public virtual void set_TnLWidth(ref short index, float param0)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("set_TnLWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_TnLWidth(ref index, param0);
        }

        /// <summary>
        /// TnLCaption and TnLTag as the indexed properties of the control, for callers that write
        /// Status1.TnLTag(i) = "Prim"; both go through the get_ and set_ methods below.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual IndexedProperty<string> TnLCaption
        {
            // Each read of the property builds a new wrapper whose lambdas capture this control.
            // The index i is the lambda's own parameter, so anything the control writes back
            // through ref i never reaches the caller's variable.
            get { return new IndexedProperty<string>(i => this.get_TnLCaption(ref i), (i, v) => this.set_TnLCaption(ref i, v)); }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual IndexedProperty<string> TnLTag
        {
            // This follows the same construction as TnLCaption, routed through get_TnLTag and
            // set_TnLTag.
            get { return new IndexedProperty<string>(i => this.get_TnLTag(ref i), (i, v) => this.set_TnLTag(ref i, v)); }
        }

        /// <summary>
        /// The index selects the element inside the control; no range check is made on this side,
        /// so an out-of-range index is handled or rejected by the control.
        /// </summary>
        public virtual string get_TnLCaption(ref short index)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("get_TnLCaption", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_TnLCaption(ref index);
        }

        public virtual void set_TnLCaption(ref short index, string param0)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("set_TnLCaption", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_TnLCaption(ref index, param0);
        }

        public virtual string get_TnLTag(ref short index)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("get_TnLTag", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_TnLTag(ref index);
        }

        public virtual void set_TnLTag(ref short index, string param0)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("set_TnLTag", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_TnLTag(ref index, param0);
        }

        /// <summary>
        /// The PicL accessors follow the same indexed get_ and set_ pattern, for a bool and a
        /// string value.
        /// </summary>
        public virtual bool get_PicLVisible(ref short index)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("get_PicLVisible", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_PicLVisible(ref index);
        }

        public virtual void set_PicLVisible(ref short index, bool param0)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("set_PicLVisible", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_PicLVisible(ref index, param0);
        }

        public virtual string get_PicLCaption(ref short index)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("get_PicLCaption", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_PicLCaption(ref index);
        }

        public virtual void set_PicLCaption(ref short index, string param0)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("set_PicLCaption", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_PicLCaption(ref index, param0);
        }

        /// <summary>
        /// Any exception during setup is discarded. In that case the events are not wired up and no
        /// handler is ever raised, while the control itself still works.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxStatusEventMulticaster(this);
                // The control's ocx serves as the event source here, so this depends on
                // AttachInterfaces having already set ocx.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(StatusCtrl.__Status));
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Disconnect errors are swallowed so that tearing down the host continues.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                // If CreateSink failed, cookie is null, and the resulting NullReferenceException
                // is caught by the same handler.
                this.cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Failure here is silent and leaves ocx null, so every later member call throws
        /// InvalidActiveXStateException instead of reaching the control.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // A hosted object that does not implement _Status makes this cast throw, and ocx
                // keeps its previous value.
                this.ocx = (StatusCtrl._Status)this.GetOcx();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// This does nothing when nobody has subscribed. sender and e go to handlers exactly as
        /// supplied, so sender is whatever the caller passes in, not necessarily this control.
        /// </summary>
        internal void RaiseOnMtClick(object sender, EventArgs e)
        {
            if (this.mtClickHandler != null)
            {
                this.mtClickHandler(sender, e);
            }
        }

        /// <summary>
        /// This passes the mouse-down arguments object to every combined handler in subscription
        /// order.
        /// </summary>
        internal void RaiseOnTannPMouseDown(object sender, __Status_TannPMouseDownEvent e)
        {
            if (this.tannPMouseDownHandler != null)
            {
                this.tannPMouseDownHandler(sender, e);
            }
        }

        /// <summary>
        /// Like the others, it returns quietly when tnLClickHandler is null.
        /// </summary>
        internal void RaiseOnTnLClick(object sender, __Status_TnLClickEvent e)
        {
            if (this.tnLClickHandler != null)
            {
                this.tnLClickHandler(sender, e);
            }
        }
    }
}
