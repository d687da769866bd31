// Stand-in for DataDynamics ActiveReports 3 (ActiveReports3.dll): report sections. Each raises Format, BeforePrint
// and AfterPrint as the engine in ActiveReport.Run processes it.
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;

namespace DataDynamics.ActiveReports
{
    public abstract class Section : Component
    {
        protected Section() { Controls = new ControlCollection(this); }

        public string Name { get; set; }
        public object Tag { get; set; }
        public float Height { get; set; }
        public bool Visible { get; set; } = true;
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public bool KeepTogether { get; set; }
        public Color BackColor { get; set; } = Color.Transparent;
        public NewPage NewPage { get; set; }
        public ControlCollection Controls { get; }
        public abstract SectionType Type { get; }

        public event EventHandler Format;
        public event EventHandler BeforePrint;
        public event EventHandler AfterPrint;

        /// <summary>Bookmark texts added while the section formats; the engine files them with the page the section prints on.</summary>
        internal readonly System.Collections.Generic.List<string> PendingBookmarks = new System.Collections.Generic.List<string>();

        public void AddBookmark(string label) { PendingBookmarks.Add(label); }

        /// <summary>Makes the section just as high as its controls reach.</summary>
        public void SizeToFit()
        {
            float h = 0f;
            foreach (ARControl c in Controls) h = Math.Max(h, c.Top + c.Height);
            Height = h;
        }

        internal void OnFormat() { Format?.Invoke(this, EventArgs.Empty); }
        internal void OnBeforePrint() { BeforePrint?.Invoke(this, EventArgs.Empty); }
        internal void OnAfterPrint() { AfterPrint?.Invoke(this, EventArgs.Empty); }
    }

    public class Detail : Section
    {
        public override SectionType Type => SectionType.Detail;
        public int ColumnCount { get; set; } = 1;
        public float ColumnSpacing { get; set; }
        public ColumnDirection ColumnDirection { get; set; }
        public bool RepeatToFill { get; set; }
        public bool PrintAtBottom { get; set; }
    }

    public class PageHeader : Section { public override SectionType Type => SectionType.PageHeader; }

    public class PageFooter : Section { public override SectionType Type => SectionType.PageFooter; }

    public class ReportHeader : Section { public override SectionType Type => SectionType.ReportHeader; }

    public class ReportFooter : Section
    {
        public override SectionType Type => SectionType.ReportFooter;
        public bool PrintAtBottom { get; set; }
    }

    /// <summary>Starts a group: when the value of its DataField changes, the previous group ends and a new one begins.</summary>
    public class GroupHeader : Section
    {
        public override SectionType Type => SectionType.GroupHeader;
        public string DataField { get; set; }
        public RepeatStyle RepeatStyle { get; set; }
        public GroupKeepTogether GroupKeepTogether { get; set; }
        public bool ColumnLayout { get; set; } = true;
        public bool UnderlayNext { get; set; }
    }

    public class GroupFooter : Section
    {
        public override SectionType Type => SectionType.GroupFooter;
        public bool ColumnLayout { get; set; } = true;
        public bool PrintAtBottom { get; set; }
    }

    /// <summary>The report's sections in layout order.</summary>
    public class SectionCollection : CollectionBase
    {
        public Section this[int index] { get { return (Section)List[index]; } }

        public Section this[string name]
        {
            get
            {
                foreach (Section s in List)
                    if (string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase)) return s;
                return null;
            }
        }

        public int Add(Section section) { return List.Add(section); }

        public void Insert(int index, Section section) { List.Insert(index, section); }

        public void Remove(Section section) { List.Remove(section); }

        public int IndexOf(Section section) { return List.IndexOf(section); }

        public bool Contains(Section section) { return List.Contains(section); }
    }
}
