// Stands in for System.Windows.Forms.AxHost (ActiveX control hosting; Mono has none): the wrapper's CLSID
// names a class of the program carrying that CLSID as its Guid (the control's stand-in), which is created on
// EndInit or when the handle is created and hosted as a child control filling this one.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;

namespace AxHosting
{
    public abstract class AxHost : Control, ISupportInitialize
    {
        private readonly Guid clsid;
        private object instance;
        private bool sinkCreated;

        protected AxHost(string clsid)
        {
            this.clsid = new Guid(clsid);
        }

        /// <summary>The persisted state the designer hands over; the stand-ins keep their state in memory.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        void ISupportInitialize.BeginInit()
        {
        }

        void ISupportInitialize.EndInit()
        {
            CreateInstance();
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            CreateInstance();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && sinkCreated)
            {
                sinkCreated = false;
                DetachSink();
            }
            base.Dispose(disposing);
        }

        public object GetOcx()
        {
            return instance;
        }

        protected virtual void AttachInterfaces() { }
        protected virtual void CreateSink() { }
        protected virtual void DetachSink() { }

        /// <summary>
        /// Where WinForms creates the object through COM from the registered CLSID, this takes the
        /// first class FindClass matches and calls its public parameterless constructor. Once an
        /// instance exists, later calls do nothing.
        /// </summary>
        private void CreateInstance()
        {
            if (instance != null) return;
            Type type = FindClass(clsid);
            if (type == null)
                throw new COMException("Class not registered: {" + clsid + "}", unchecked((int)0x80040154));
            instance = Activator.CreateInstance(type);
            Control control = instance as Control;
            if (control != null)
            {
                control.Dock = DockStyle.Fill;
                Controls.Add(control);
            }
            AttachInterfaces();
            CreateSink();
            sinkCreated = true;
        }

        /// <summary>A non-imported class whose Guid attribute is the CLSID: first in the wrapper's own assembly, then in the loaded ones.</summary>
        private Type FindClass(Guid id)
        {
            Type found = FindClass(GetType().Assembly, id);
            if (found != null) return found;
            foreach (Assembly assembly in AppDomain.CurrentDomain.GetAssemblies())
            {
                found = FindClass(assembly, id);
                if (found != null) return found;
            }
            return null;
        }

        private static Type FindClass(Assembly assembly, Guid id)
        {
            Type[] types;
            try { types = assembly.GetTypes(); }
            catch (ReflectionTypeLoadException ex) { types = ex.Types; }
            foreach (Type type in types)
            {
                if (type == null || !type.IsClass || type.IsAbstract || type.IsImport) continue;
                GuidAttribute guid = (GuidAttribute)Attribute.GetCustomAttribute(type, typeof(GuidAttribute), false);
                if (guid != null && new Guid(guid.Value) == id) return type;
            }
            return null;
        }

        protected static Color GetColorFromOleColor(uint color)
        {
            return OleColor.ToColor(unchecked((int)color));
        }

        protected static uint GetOleColorFromColor(Color color)
        {
            return unchecked((uint)ColorTranslator.ToOle(color));
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute
        {
            private readonly string val;
            public ClsidAttribute(string clsid) { val = clsid; }
            public string Value { get { return val; } }
        }

        public enum ActiveXInvokeKind
        {
            MethodInvoke,
            PropertyGet,
            PropertySet
        }

        public class InvalidActiveXStateException : Exception
        {
            private readonly string name;
            private readonly ActiveXInvokeKind kind;

            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
            {
                this.name = name;
                this.kind = kind;
            }

            public InvalidActiveXStateException() { }

            public override string ToString()
            {
                return "Invalid ActiveX state for " + kind + " of " + name;
            }
        }

        /// <summary>Connects the sink to the source's connection point for the event interface (Advise), as COM does.</summary>
        public class ConnectionPointCookie
        {
            private IConnectionPoint connectionPoint;
            private int cookie;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                IConnectionPointContainer container = source as IConnectionPointContainer;
                if (container == null)
                    throw new InvalidCastException("The source object has no connection points.");
                if (!eventInterface.IsInstanceOfType(sink))
                    throw new InvalidCastException("The sink does not implement " + eventInterface.FullName + ".");
                Guid iid = eventInterface.GUID;
                container.FindConnectionPoint(ref iid, out connectionPoint);
                connectionPoint.Advise(sink, out cookie);
            }

            public void Disconnect()
            {
                if (connectionPoint == null) return;
                connectionPoint.Unadvise(cookie);
                connectionPoint = null;
            }
        }
    }
}
