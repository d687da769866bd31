/*
 * Event argument classes that carry small fixed payloads from the code raising an event to its
 * handlers: integers, GUIDs, untyped objects, one generic typed value, window-opening parameters,
 * progress values and a pivot-grid data row. Every class but DataEventArgs has public setters, and
 * the raiser and all handlers share the same instance. A value a handler assigns can therefore be
 * read back by the raiser after the event returns. None of the constructors check their arguments.
 */
using System;
using System.Windows.Forms;
using System.Data;
using OPUS.Main;

namespace OPUS.General
{
    /// <summary>
    /// Three integers with no fixed meaning; the raising code decides what each one holds.
    /// </summary>
    public class EventWithIntegerEventArgs : EventArgs
    {
        
        private int _intArgument1;
        private int _intArgument2;
        private int _intArgument3;

        public EventWithIntegerEventArgs(int intArgument1, int intArgument2, int intArgument3)
        {
            _intArgument1 = intArgument1;
            _intArgument2 = intArgument2;
            _intArgument3 = intArgument3;
        }

        public int IntegerArgument1
        {
            get { return _intArgument1; }
            set { _intArgument1 = value; }
        }
        public int IntegerArgument2
        {
            get { return _intArgument2; }
            set { _intArgument2 = value; }
        }

        public int IntegerArgument3
        {
            get { return _intArgument3; }
            set { _intArgument3 = value; }
        }
    }

    /// <summary>
    /// Carries one value of any type. It is set only through the constructor, because Data has no
    /// setter.
    /// </summary>
    public class DataEventArgs<T> : EventArgs
    {
        private T data;
        public DataEventArgs(T data)
        {
            this.data = data;
        }

        public T Data
        {
            get { return data; }            
        }
    }

    /// <summary>
    /// The fields start as Guid.Empty, but both constructor arguments overwrite them, so the
    /// default only shows if Guid.Empty is passed.
    /// </summary>
    public class EventWithGUIDEventArgs : EventArgs
    {
        private Guid _guidArgument1 = Guid.Empty;
        private Guid _guidArgument2 = Guid.Empty;

        public EventWithGUIDEventArgs(Guid guidArgument1, Guid guidArgument2)
        {
            _guidArgument1 = guidArgument1; 
            _guidArgument2 = guidArgument2;
        }

        public Guid GUIDArgument1
        {
            get { return _guidArgument1; }
            set { _guidArgument1 = value; }
        }
        public Guid GUIDArgument2
        {
            get { return _guidArgument2; }
            set { _guidArgument2 = value; }
        }
    }

    /// <summary>
    /// Two untyped values; handlers must cast them to whatever type the raising code stored.
    /// </summary>
    public class ObjectEventArgs : EventArgs
    {
        private object _argument1;
        private object _argument2;

        public ObjectEventArgs(object argument1, object argument2)
        {
            _argument1 = argument1;
            _argument2 = argument2;
        }

        public object Argument1
        {
            get { return _argument1; }
            set { _argument1 = value; }
        }
        public object Argument2
        {
            get { return _argument2; }
            set { _argument2 = value; }
        }
    }

    /// <summary>
    /// Carries a GUID, an integer and an OpusWindowType; the properties use lower-case names,
    /// unlike the other classes here.
    /// </summary>
    public class OpusWindowEventArgs : EventArgs
    {
        private int _intArgument;
        private OpusWindowType _windowType;
        private Guid _guidArgument = Guid.Empty;

        public OpusWindowEventArgs(Guid guidArgument, int intArgument, OpusWindowType windowTtype)
        {
            _guidArgument = guidArgument;
            _intArgument = intArgument;
            _windowType = windowTtype;
        }

        public Guid guidArgument
        {
            get { return _guidArgument; }
            set { _guidArgument = value; }
        }
        public int intArgument
        {
            get { return _intArgument; }
            set { _intArgument = value; }
        }
        public OpusWindowType windowType
        {
            get { return _windowType; }
            set { _windowType = value; }
        }
    }

    /// <summary>
    /// Progress is described by Start, End and Current values plus a caption and a description.
    /// </summary>
    public class ProgressEventArgs : EventArgs
    {
        private int _start;
        private int _end;
        private int _current;
        private string _caption = "";
        private string _description = "";

        public ProgressEventArgs(int Start, int End, int Current, string Caption, string Description)
        {
            _start = Start;
            _end = End;
            _current = Current;
            _caption = Caption;
            _description = Description;
        }

        /// <summary>
        /// Sets only the description, so Start, End and Current stay 0 and Caption stays "".
        /// </summary>
        public ProgressEventArgs(string Description)
        {
            _description = Description;
        }

        public int Start
        {
            get { return _start; }
            set { _start = value; }
        }
        public int End
        {
            get { return _end; }
            set { _end = value; }
        }
        public int Current
        {
            get { return _current; }
            set { _current = value; }
        }

        public string Caption
        {
            get { return _caption; }
            set { _caption = value; }
        }

        public string Description
        {
            get { return _description; }
            set { _description = value; }
        }
    }

    /// <summary>
    /// Carries one DataRow reference; the handler receives the same row object, not a copy.
    /// </summary>
    public class PivotGridSaveEventArgs : EventArgs
    {
        private DataRow _dr;

        public PivotGridSaveEventArgs(DataRow pivotDataRow)
        {
            _dr = pivotDataRow;
        }

        public DataRow PivotDataRow
        {
            get { return _dr; }
            set { _dr = value; }
        }
    }
}
