// Stands in for the VB6 control arrays of Microsoft.VisualBasic.Compatibility.VB6 (BaseControlArray, TextBoxArray,
// LabelArray, ...): components that the upgraded designer code fills with SetIndex(control, index), that index
// the controls by their VB6 Index, and that raise each control's events as their own, with the control as sender
// (handlers find the Index with GetIndex(sender)).
#pragma warning disable CS0067 // the events are raised through reflection (Raise)
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Reflection;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public abstract class BaseControlArray : Component, ISupportInitialize, IEnumerable
    {
        private readonly SortedDictionary<short, Control> _controls = new SortedDictionary<short, Control>();
        private readonly Dictionary<Control, short> _indexes = new Dictionary<Control, short>();

        protected BaseControlArray() { }
        protected BaseControlArray(IContainer Container) { if (Container != null) Container.Add(this); }

        public void BeginInit() { }
        public void EndInit() { }

        public short Count() { return (short)_controls.Count; }

        public short LBound()
        {
            foreach (short k in _controls.Keys) return k;
            return 0;
        }

        public short UBound()
        {
            short u = -1;
            foreach (short k in _controls.Keys) u = k;
            return u;
        }

        protected object BaseGetItem(short Index)
        {
            Control c;
            if (!_controls.TryGetValue(Index, out c)) throw new IndexOutOfRangeException("Control array element " + Index + " doesn't exist");
            return c;
        }

        protected short BaseGetIndex(Control o)
        {
            short i;
            if (o == null || !_indexes.TryGetValue(o, out i)) throw new ArgumentException("The control is not a member of this control array.");
            return i;
        }

        protected void BaseSetIndex(Control o, short Index)
        {
            short old;
            if (_indexes.TryGetValue(o, out old)) { _controls.Remove(old); _indexes.Remove(o); }
            else HookEvents(o);
            _controls[Index] = o;
            _indexes[o] = Index;
        }

        protected bool BaseCanExtend(object target) { return target is Control && _indexes.ContainsKey((Control)target); }

        public bool ShouldSerializeIndex(Control o) { return _indexes.ContainsKey(o); }

        public void ResetIndex(Control o)
        {
            short i;
            if (_indexes.TryGetValue(o, out i)) { _indexes.Remove(o); _controls.Remove(i); }
        }

        public IEnumerator GetEnumerator() { return _controls.Values.GetEnumerator(); }

        // Each event this array declares is fed by the event of the same name on every control in it.
        private void HookEvents(Control o)
        {
            foreach (EventInfo mine in GetType().GetEvents(BindingFlags.Public | BindingFlags.Instance))
            {
                if (mine.DeclaringType == typeof(Component) || mine.Name == "Disposed") continue;
                EventInfo theirs = o.GetType().GetEvent(mine.Name, BindingFlags.Public | BindingFlags.Instance);
                if (theirs == null) continue;
                Relay relay = new Relay(this, mine.Name);
                Delegate d = Delegate.CreateDelegate(theirs.EventHandlerType, relay, typeof(Relay).GetMethod("Handle"), false);
                if (d != null) theirs.AddEventHandler(o, d);
            }
        }

        private void Raise(string name, object sender, EventArgs e)
        {
            for (Type t = GetType(); t != null && t != typeof(BaseControlArray); t = t.BaseType)
            {
                FieldInfo f = t.GetField(name, BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.DeclaredOnly);
                if (f == null) continue;
                Delegate d = f.GetValue(this) as Delegate;
                if (d != null)
                {
                    try { d.DynamicInvoke(sender, e); }
                    catch (TargetInvocationException ex) when (ex.InnerException != null)
                    {
                        System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw();
                    }
                }
                return;
            }
        }

        private sealed class Relay
        {
            private readonly BaseControlArray _owner;
            private readonly string _name;
            public Relay(BaseControlArray owner, string name) { _owner = owner; _name = name; }
            public void Handle(object sender, EventArgs e) { _owner.Raise(_name, sender, e); }
        }
    }

    /// <summary>The events every kind of control array passes on from its controls.</summary>
    public abstract class ControlArrayBase<T> : BaseControlArray where T : Control
    {
        protected ControlArrayBase() { }
        protected ControlArrayBase(IContainer Container) : base(Container) { }

        public T this[short Index] { get { return (T)BaseGetItem(Index); } }

        public void SetIndex(T o, short Index) { BaseSetIndex(o, Index); }
        public short GetIndex(T o) { return BaseGetIndex(o); }

        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event EventHandler Enter;
        public event EventHandler Leave;
        public event EventHandler GotFocus;
        public event EventHandler LostFocus;
        public event EventHandler TextChanged;
        public event EventHandler Validated;
        public event CancelEventHandler Validating;
        public event KeyEventHandler KeyDown;
        public event KeyEventHandler KeyUp;
        public event KeyPressEventHandler KeyPress;
        public event MouseEventHandler MouseDown;
        public event MouseEventHandler MouseUp;
        public event MouseEventHandler MouseMove;
        public event MouseEventHandler MouseClick;
        public event MouseEventHandler MouseDoubleClick;
        public event EventHandler MouseEnter;
        public event EventHandler MouseLeave;
        public event EventHandler MouseHover;
        public event EventHandler Resize;
        public event EventHandler VisibleChanged;
        public event EventHandler EnabledChanged;
        public event PaintEventHandler Paint;
        public event DragEventHandler DragDrop;
        public event DragEventHandler DragEnter;
        public event DragEventHandler DragOver;
        public event EventHandler DragLeave;
    }

    public class ButtonArray : ControlArrayBase<Button>
    {
        public ButtonArray() { }
        public ButtonArray(IContainer Container) : base(Container) { }
    }

    public class CheckBoxArray : ControlArrayBase<CheckBox>
    {
        public CheckBoxArray() { }
        public CheckBoxArray(IContainer Container) : base(Container) { }
        public event EventHandler CheckedChanged;
        public event EventHandler CheckStateChanged;
    }

    public class RadioButtonArray : ControlArrayBase<RadioButton>
    {
        public RadioButtonArray() { }
        public RadioButtonArray(IContainer Container) : base(Container) { }
        public event EventHandler CheckedChanged;
    }

    public class ComboBoxArray : ControlArrayBase<ComboBox>
    {
        public ComboBoxArray() { }
        public ComboBoxArray(IContainer Container) : base(Container) { }
        public event EventHandler SelectedIndexChanged;
        public event EventHandler SelectedValueChanged;
        public event EventHandler SelectionChangeCommitted;
        public event EventHandler DropDown;
        public event EventHandler DropDownClosed;
        public event EventHandler TextUpdate;
    }

    public class TextBoxArray : ControlArrayBase<TextBox>
    {
        public TextBoxArray() { }
        public TextBoxArray(IContainer Container) : base(Container) { }
    }

    public class MaskedTextBoxArray : ControlArrayBase<MaskedTextBox>
    {
        public MaskedTextBoxArray() { }
        public MaskedTextBoxArray(IContainer Container) : base(Container) { }
        public event MaskInputRejectedEventHandler MaskInputRejected;
    }

    public class LabelArray : ControlArrayBase<Label>
    {
        public LabelArray() { }
        public LabelArray(IContainer Container) : base(Container) { }
    }

    public class PictureBoxArray : ControlArrayBase<PictureBox>
    {
        public PictureBoxArray() { }
        public PictureBoxArray(IContainer Container) : base(Container) { }
    }

    public class PanelArray : ControlArrayBase<Panel>
    {
        public PanelArray() { }
        public PanelArray(IContainer Container) : base(Container) { }
    }

    public class GroupBoxArray : ControlArrayBase<GroupBox>
    {
        public GroupBoxArray() { }
        public GroupBoxArray(IContainer Container) : base(Container) { }
    }
}
