// Stand-in for DataDynamics ActiveReports 3 (ActiveReports3.dll): the report's fields, filled from the current record.
using System;
using System.Collections;

namespace DataDynamics.ActiveReports
{
    public class Field
    {
        public Field(string name) { Name = name; }

        public string Name { get; }
        public object Value { get; set; }
        public string Formula { get; set; }

        public override string ToString() { return Value == null ? string.Empty : Value.ToString(); }
    }

    /// <summary>Fields by name (case-insensitive). Reading a name not yet there adds it, as unbound reports fill them in FetchData.</summary>
    public class FieldCollection : CollectionBase
    {
        public Field this[int index] { get { return (Field)List[index]; } }

        public Field this[string name]
        {
            get
            {
                Field f = Find(name);
                if (f == null) { f = new Field(name); List.Add(f); }
                return f;
            }
        }

        public Field Add(string name)
        {
            Field f = Find(name);
            if (f == null) { f = new Field(name); List.Add(f); }
            return f;
        }

        public bool Contains(string name) { return Find(name) != null; }

        public void Remove(string name) { Field f = Find(name); if (f != null) List.Remove(f); }

        private Field Find(string name)
        {
            foreach (Field f in List)
                if (string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase)) return f;
            return null;
        }
    }
}
