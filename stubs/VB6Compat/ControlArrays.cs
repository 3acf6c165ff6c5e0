// Stand-in for the control arrays of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6):
// a component that numbers a form's controls (SetIndex/GetIndex), returns them by index, and raises the events
// the parts handle for every control of the array, with the control as sender.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public abstract class BaseControlArray : Component, ISupportInitialize
    {
        private readonly Dictionary<short, Control> byIndex = new Dictionary<short, Control>();
        private readonly Dictionary<Control, short> indexOf = new Dictionary<Control, short>();

        protected BaseControlArray(IContainer Container)
        {
            Container?.Add(this);
        }

        /// <summary>Makes the control element Index of the array and routes its events through the array.</summary>
        public void SetIndex(Control o, short Index)
        {
            if (indexOf.TryGetValue(o, out var old)) byIndex.Remove(old);
            else HookUpControlEvents(o);
            byIndex[Index] = o;
            indexOf[o] = Index;
        }

        /// <summary>The index of a control of the array; an error for any other control.</summary>
        public short GetIndex(Control o)
        {
            if (!indexOf.TryGetValue(o, out var index))
                throw new ArgumentException("The control is not an element of this control array.", nameof(o));
            return index;
        }

        protected Control BaseGetItem(short Index)
        {
            if (!byIndex.TryGetValue(Index, out var control))
                throw new IndexOutOfRangeException("Control array element " + Index + " doesn't exist.");
            return control;
        }

        protected abstract void HookUpControlEvents(Control o);

        void ISupportInitialize.BeginInit() { }

        void ISupportInitialize.EndInit() { }
    }

    public class TextBoxArray : BaseControlArray
    {
        public event EventHandler Enter;
        public event CancelEventHandler Validating;

        public TextBoxArray(IContainer Container) : base(Container) { }

        public TextBox this[short Index] => (TextBox)BaseGetItem(Index);

        protected override void HookUpControlEvents(Control o)
        {
            o.Enter += (sender, e) => Enter?.Invoke(sender, e);
            o.Validating += (sender, e) => Validating?.Invoke(sender, e);
        }
    }

    public class LabelArray : BaseControlArray
    {
        public LabelArray(IContainer Container) : base(Container) { }

        public Label this[short Index] => (Label)BaseGetItem(Index);

        protected override void HookUpControlEvents(Control o) { }
    }

    public class RadioButtonArray : BaseControlArray
    {
        public event EventHandler CheckedChanged;

        public RadioButtonArray(IContainer Container) : base(Container) { }

        public RadioButton this[short Index] => (RadioButton)BaseGetItem(Index);

        protected override void HookUpControlEvents(Control o)
        {
            ((RadioButton)o).CheckedChanged += (sender, e) => CheckedChanged?.Invoke(sender, e);
        }
    }
}
