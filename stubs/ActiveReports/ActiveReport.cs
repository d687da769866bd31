// Stand-in for DataDynamics ActiveReports 3 (ActiveReports3.dll): the report and its engine. Run() raises the report's
// events in order (ReportStart, DataInitialize, FetchData per record until EOF or the data source ends, each section's
// Format/BeforePrint/AfterPrint, ReportEnd), binds DataFields to the current record, keeps summaries, and lays the texts
// the controls end with onto plain pages of Document (page height = paper height less margins, section heights in inches).
// LayoutAction after a detail Format: PrintSection prints it, MoveLayout moves down by its height, NextRecord goes on to the
// next record (without it the same record formats again). A report with no DataSource and no FetchData handler has one
// record. Stand-in limits: the run stops at MaxPages pages, or after 10000 passes in a row that neither move nor advance.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using DataDynamics.ActiveReports.Document;

namespace DataDynamics.ActiveReports
{
    public class ActiveReport : Component, ISupportInitialize
    {
        public class FetchEventArgs : EventArgs
        {
            public bool EOF { get; set; }
        }

        public delegate void FetchEventHandler(object sender, FetchEventArgs eArgs);

        private Document.Document _document = new Document.Document();

        public ActiveReport()
        {
            Sections = new SectionCollection();
            Fields = new FieldCollection();
            PageSettings = new PageSettings();
            StyleSheet = new DDCssLib.StyleSheet();
        }

        public event EventHandler ReportStart;
        public event EventHandler ReportEnd;
        public event EventHandler DataInitialize;
        public event FetchEventHandler FetchData;
        public event EventHandler NoData;
        public event EventHandler PageStart;
        public event EventHandler PageEnd;

        public SectionCollection Sections { get; }
        public FieldCollection Fields { get; }
        public PageSettings PageSettings { get; }
        public DDCssLib.StyleSheet StyleSheet { get; }
        public Document.Document Document => _document;
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public float PrintWidth { get; set; } = 6.5f;
        public LayoutAction LayoutAction { get; set; } = LayoutAction.MoveLayout | LayoutAction.NextRecord | LayoutAction.PrintSection;
        public int PageNumber { get; private set; }
        /// <summary>The report stops when its document reaches this many pages (0: no limit).</summary>
        public long MaxPages { get; set; } = 10000;
        public string Name { get; set; }
        public string UserData { get; set; }
        public bool ShowParameterUI { get; set; } = true;
        public ActiveReport ParentReport { get; internal set; }
        public bool MasterReport { get; set; }
        public string ScriptLanguage { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        public void Run() { Run(false); }

        public void Run(bool syncDocument) { new Engine(this).Run(false); }

        /// <summary>Ends a running report after the record being processed.</summary>
        public void Stop() { _stop = true; }

        public void Cancel() { _stop = true; }

        /// <summary>Makes the report ready to run again: the pages of the last run are dropped.</summary>
        public void Restart() { _stop = false; PageNumber = 0; _document.Pages.Clear(); }

        private bool _stop;

        protected virtual void OnReportStart() { ReportStart?.Invoke(this, EventArgs.Empty); }
        protected virtual void OnReportEnd() { ReportEnd?.Invoke(this, EventArgs.Empty); }

        /// <summary>Runs a report section by section. One engine per run.</summary>
        private sealed class Engine
        {
            private const LayoutAction Default = LayoutAction.MoveLayout | LayoutAction.NextRecord | LayoutAction.PrintSection;
            private const int MaxStillPasses = 10000;

            private readonly ActiveReport _r;
            private readonly bool _sub;
            private readonly List<GroupHeader> _groupHeaders = new List<GroupHeader>();
            private readonly List<GroupFooter> _groupFooters = new List<GroupFooter>();
            private readonly List<Summary> _summaries = new List<Summary>();
            private readonly List<PageText> _pageCountTexts = new List<PageText>();
            private ReportHeader _reportHeader;
            private ReportFooter _reportFooter;
            private PageHeader _pageHeader;
            private PageFooter _pageFooter;
            private Detail _detail;
            private RecordCursor _cursor;
            private Page _page;
            private float _y;
            private float _contentTop;
            private float _pageBottom;
            private object[] _groupKeys;

            public Engine(ActiveReport report, bool sub = false) { _r = report; _sub = sub; }

            /// <summary>Height of what a sub-report laid out (inches).</summary>
            public float Height;

            public void Run(bool unused)
            {
                _r._stop = false;
                _r.PageNumber = 0;
                _r.Document.Pages.Clear();
                _r.Document.Bookmarks.Clear();
                foreach (Section s in _r.Sections)
                {
                    switch (s)
                    {
                        case ReportHeader rh: _reportHeader = rh; break;
                        case ReportFooter rf: _reportFooter = rf; break;
                        case PageHeader ph: _pageHeader = ph; break;
                        case PageFooter pf: _pageFooter = pf; break;
                        case GroupHeader gh: _groupHeaders.Add(gh); break;
                        case GroupFooter gf: _groupFooters.Insert(0, gf); break;
                        case Detail d: _detail = d; break;
                    }
                    foreach (ARControl c in s.Controls)
                        if (c is TextBox t && t.SummaryType != SummaryType.None && t.SummaryType != SummaryType.PageCount)
                            _summaries.Add(new Summary(t));
                }

                _r.OnReportStart();
                // Cancel (or Stop) in ReportStart ends the report before its data source is opened: no pages.
                if (_r._stop) return;
                try
                {
                    _cursor = RecordCursor.Open(_r.DataSource, _r.DataMember);
                    if (_cursor != null)
                        foreach (string n in _cursor.Names) _r.Fields.Add(n);
                    _r.DataInitialize?.Invoke(_r, EventArgs.Empty);

                    // The first record is read before the first page, so headers bound to fields show it.
                    bool has = Fetch(true);
                    StartPage();
                    if (_reportHeader != null) Print(_reportHeader, true);

                    bool any = false;
                    Dictionary<string, object> previous = null;
                    for (; has; has = !_r._stop && Fetch(false))
                    {
                        int level = GroupLevel(!any);
                        if (any && level < _groupHeaders.Count)
                        {
                            var current = Snapshot();
                            Restore(previous);
                            CloseGroups(level);
                            Restore(current);
                        }
                        for (int i = level; i < _groupHeaders.Count; i++)
                        {
                            foreach (Summary s in _summaries) s.GroupStarts(_groupHeaders[i].Name);
                            if (_groupHeaders[i].NewPage == NewPage.Before || _groupHeaders[i].NewPage == NewPage.BeforeAfter) NewPageIfUsed();
                            Print(_groupHeaders[i], true);
                        }
                        foreach (Summary s in _summaries) s.Add(this);
                        any = true;
                        PrintDetail();
                        previous = Snapshot();
                    }

                    if (!any) _r.NoData?.Invoke(_r, EventArgs.Empty);
                    else CloseGroups(0);
                    if (_reportFooter != null) Print(_reportFooter, true);
                    EndPage();
                    foreach (PageText t in _pageCountTexts) t.Text = _r.Document.Pages.Count.ToString(CultureInfo.CurrentCulture);
                }
                finally
                {
                    _cursor?.Dispose();
                }
                _r.OnReportEnd();
            }

            private bool Fetch(bool first)
            {
                var args = new FetchEventArgs();
                if (_cursor != null)
                {
                    if (!_cursor.Read()) return false;
                    for (int i = 0; i < _cursor.Names.Count; i++) _r.Fields[_cursor.Names[i]].Value = _cursor.Get(i);
                    args.EOF = false;
                    _r.FetchData?.Invoke(_r, args);
                    return !args.EOF;
                }
                if (_r.FetchData == null) return first;
                // Unbound: the report's own FetchData says whether there is a record (EOF = False).
                args.EOF = true;
                _r.FetchData(_r, args);
                return !args.EOF;
            }

            private Dictionary<string, object> Snapshot()
            {
                var d = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                foreach (Field f in _r.Fields) d[f.Name] = f.Value;
                return d;
            }

            private void Restore(Dictionary<string, object> values)
            {
                if (values == null) return;
                foreach (var kv in values) _r.Fields[kv.Key].Value = kv.Value;
            }

            /// <summary>The outermost group whose key changed with this record (all groups for the first record).</summary>
            private int GroupLevel(bool first)
            {
                var keys = new object[_groupHeaders.Count];
                int level = _groupHeaders.Count;
                for (int i = 0; i < keys.Length; i++)
                {
                    keys[i] = string.IsNullOrEmpty(_groupHeaders[i].DataField) ? null : Eval(_groupHeaders[i].DataField);
                    if (level == keys.Length && (first || !Equals(keys[i], _groupKeys[i]))) level = i;
                }
                _groupKeys = keys;
                return level;
            }

            private void CloseGroups(int level)
            {
                for (int i = _groupHeaders.Count - 1; i >= level; i--)
                {
                    if (i < _groupFooters.Count)
                    {
                        Print(_groupFooters[i], true);
                        if (_groupFooters[i].NewPage == NewPage.After || _groupFooters[i].NewPage == NewPage.BeforeAfter) NewPageIfUsed();
                    }
                    if (_groupHeaders[i].NewPage == NewPage.After || _groupHeaders[i].NewPage == NewPage.BeforeAfter) NewPageIfUsed();
                }
            }

            /// <summary>The detail section for one record; it formats again for the same record while NextRecord is not set.</summary>
            private void PrintDetail()
            {
                if (_detail == null) return;
                int still = 0;
                do
                {
                    _r.LayoutAction = Default;
                    Bind(_detail);
                    _detail.OnFormat();
                    LayoutAction a = _r.LayoutAction;
                    if (_detail.Visible && (a & LayoutAction.PrintSection) != 0)
                    {
                        if (_detail.NewPage == NewPage.Before || _detail.NewPage == NewPage.BeforeAfter) NewPageIfUsed();
                        Place(_detail, (a & LayoutAction.MoveLayout) != 0);
                        if (_detail.NewPage == NewPage.After || _detail.NewPage == NewPage.BeforeAfter) NewPageIfUsed();
                    }
                    else if ((a & LayoutAction.MoveLayout) != 0)
                    {
                        _y += _detail.Height;
                    }
                    // A pass that neither moves the layout nor takes the next record can repeat without end; the
                    // stand-in ends the report after MaxStillPasses such passes in a row.
                    still = (a & (LayoutAction.MoveLayout | LayoutAction.NextRecord)) == 0 ? still + 1 : 0;
                    if (still >= MaxStillPasses) _r._stop = true;
                    if (_r.MaxPages > 0 && _r.Document.Pages.Count >= _r.MaxPages) _r._stop = true;
                    if (_r._stop) break;
                } while ((_r.LayoutAction & LayoutAction.NextRecord) == 0);
                _r.LayoutAction = Default;
            }

            /// <summary>Binds, formats and (if visible) prints a section that is not the detail.</summary>
            private void Print(Section s, bool move)
            {
                Bind(s);
                s.OnFormat();
                if (!s.Visible) return;
                if (s.NewPage == NewPage.Before || s.NewPage == NewPage.BeforeAfter) NewPageIfUsed();
                Place(s, move);
                if (s.NewPage == NewPage.After) NewPageIfUsed();
            }

            private void Bind(Section s)
            {
                foreach (ARControl c in s.Controls)
                {
                    if (!string.IsNullOrEmpty(c.DataField) && !(c is TextBox tb && tb.SummaryType != SummaryType.None))
                    {
                        if (c.DataField.StartsWith("=", StringComparison.Ordinal) || _r.Fields.Contains(c.DataField))
                            c.Bind(Eval(c.DataField));
                    }
                    if (c is RichTextBox rtb) rtb.ReplaceFields(_r.Fields);
                    if (c is TextBox t)
                    {
                        if (t.SummaryType == SummaryType.PageCount) t.Value = _r.PageNumber;
                        foreach (Summary sum in _summaries) if (sum.Box == t) t.Value = sum.Result;
                    }
                }
            }

            internal object Eval(string dataField)
            {
                if (dataField.StartsWith("=", StringComparison.Ordinal)) return Expression.Evaluate(dataField.Substring(1), _r.Fields);
                return _r.Fields.Contains(dataField) ? _r.Fields[dataField].Value : null;
            }

            /// <summary>Lays the section's texts onto the page at the current position, starting a new page when it does not fit.</summary>
            private void Place(Section s, bool move)
            {
                bool isPageBand = s is PageHeader || s is PageFooter;
                if (!_sub && !isPageBand && _y > _contentTop && _y + s.Height > _pageBottom) { EndPage(); StartPage(); }
                s.OnBeforePrint();
                foreach (string b in s.PendingBookmarks) _r.Document.Bookmarks.Add(new Toc.Bookmark(b, _r.PageNumber));
                s.PendingBookmarks.Clear();
                float top = _y;
                // Sections keep their set Height here and text is not measured, so a section never
                // grows or shrinks to fit its controls as CanGrow and CanShrink let it in
                // ActiveReports.
                float used = s.Height;
                bool pageBreak = false;
                foreach (ARControl c in s.Controls)
                {
                    if (!c.Visible) continue;
                    if (c is PageBreak pb) { pageBreak |= pb.Enabled; continue; }
                    if (c is SubReport sr)
                    {
                        if (sr.Report == null) continue;
                        sr.Report.ParentReport = _r;
                        // The sub-report runs with page breaks off and its texts are drawn at this
                        // position on the current page, so it never continues onto a following
                        // page as a subreport can in ActiveReports.
                        var inner = new Engine(sr.Report, true);
                        inner.Run(false);
                        foreach (Page p in sr.Report.Document.Pages)
                            foreach (PageText t in p.Texts)
                                _page.Add(new PageText(Left + c.Left + t.Left, top + c.Top + t.Top, t.Text, t.Font));
                        used = Math.Max(used, c.Top + inner.Height);
                        continue;
                    }
                    // Only text reaches the page here; ActiveReports also renders lines, shapes
                    // and pictures onto its pages.
                    string text = c.PageText;
                    if (text == null) continue;
                    var pt = new PageText(Left + c.Left, top + c.Top, text, (c as TextControl)?.Font);
                    if (c is TextBox tb && tb.SummaryType == SummaryType.PageCount && tb.SummaryRunning == SummaryRunning.None) _pageCountTexts.Add(pt);
                    _page.Add(pt);
                }
                if (move) _y += used;
                if (_sub) Height = Math.Max(Height, _y);
                s.OnAfterPrint();
                if (pageBreak && !isPageBand) NewPageIfUsed();
            }

            private float Left => _sub ? 0f : _r.PageSettings.Margins.Left;

            private void StartPage()
            {
                _page = new Page
                {
                    Width = _r.PageSettings.LayoutWidth,
                    Height = _r.PageSettings.LayoutHeight,
                    Orientation = _r.PageSettings.Orientation == PageOrientation.Default ? PageOrientation.Portrait : _r.PageSettings.Orientation
                };
                _r.PageNumber++;
                _y = _sub ? 0f : _r.PageSettings.Margins.Top;
                _pageBottom = _r.PageSettings.LayoutHeight - _r.PageSettings.Margins.Bottom - (_pageFooter != null && _pageFooter.Visible ? _pageFooter.Height : 0f);
                foreach (Summary s in _summaries) s.PageStarts();
                _r.PageStart?.Invoke(_r, EventArgs.Empty);
                if (_pageHeader != null && !_sub) Print(_pageHeader, true);
                _contentTop = _y;
            }

            private void EndPage()
            {
                if (_page == null) return;
                if (_pageFooter != null && !_sub)
                {
                    _y = _r.PageSettings.LayoutHeight - _r.PageSettings.Margins.Bottom - _pageFooter.Height;
                    Print(_pageFooter, true);
                }
                _r.PageEnd?.Invoke(_r, EventArgs.Empty);
                _r.Document.Pages.Add(_page);
                _page = null;
            }

            private void NewPageIfUsed()
            {
                if (_sub || _y <= _contentTop) return;
                EndPage();
                StartPage();
            }

            /// <summary>A summary TextBox (SummaryType other than PageCount): its function over the records of its range.</summary>
            private sealed class Summary
            {
                private double _sum, _min, _max;
                private int _count;

                public Summary(TextBox box) { Box = box; }

                public TextBox Box { get; }

                public void GroupStarts(string group)
                {
                    if (Box.SummaryType == SummaryType.SubTotal && Box.SummaryRunning != SummaryRunning.All
                        && (string.IsNullOrEmpty(Box.SummaryGroup) || string.Equals(Box.SummaryGroup, group, StringComparison.OrdinalIgnoreCase)))
                        Reset();
                }

                public void PageStarts() { if (Box.SummaryType == SummaryType.PageTotal) Reset(); }

                private void Reset() { _sum = 0; _count = 0; _min = double.MaxValue; _max = double.MinValue; }

                public void Add(Engine e)
                {
                    if (_count == 0 && _sum == 0) { _min = double.MaxValue; _max = double.MinValue; }
                    object v = string.IsNullOrEmpty(Box.DataField) ? null : e.Eval(Box.DataField);
                    bool isNull = v == null || v is DBNull;
                    if (isNull && !Box.CountNullValues) return;
                    _count++;
                    if (isNull) return;
                    double d;
                    if (!double.TryParse(Convert.ToString(v, CultureInfo.CurrentCulture), NumberStyles.Any, CultureInfo.CurrentCulture, out d)) return;
                    _sum += d;
                    _min = Math.Min(_min, d);
                    _max = Math.Max(_max, d);
                }

                public object Result
                {
                    get
                    {
                        switch (Box.SummaryFunc)
                        {
                            // DCount and DAvg count every value here rather than only distinct
                            // values as ActiveReports does.
                            case SummaryFunc.Count: case SummaryFunc.DCount: return _count;
                            case SummaryFunc.Avg: case SummaryFunc.DAvg: return _count == 0 ? 0d : _sum / _count;
                            case SummaryFunc.Min: case SummaryFunc.DMin: return _count == 0 ? 0d : _min;
                            case SummaryFunc.Max: case SummaryFunc.DMax: return _count == 0 ? 0d : _max;
                            // Any other SummaryFunc, DSum included, gives the plain sum of all
                            // values here rather than the function ActiveReports computes.
                            default: return _sum;
                        }
                    }
                }
            }
        }
    }
}
