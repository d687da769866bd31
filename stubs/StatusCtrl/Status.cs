// Stands in for the StatusCtrl ActiveX control (ProgId StatusCtrl.Status, the tooth-status chart of the
// journal; the OCX is not rebuilt). It keeps the chart's state (tooth labels with caption, tag and colour, the
// findings marked on each tooth, the Mt button, the PicL labels) and draws nothing more than that state; clicks
// raise the control's events (MtClick, TnLClick, TannPMouseDown) to the sinks advised on its connection point.
// Compiled into AxInterop.StatusCtrl, where the AxStatus host finds it by the control's CLSID.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;

namespace StatusCtrl.Server
{
    [ProgId("StatusCtrl.Status"), Guid("0A046D5E-5F56-44F0-A659-1B021208526A"), ClassInterface(ClassInterfaceType.None)]
    public class Status : UserControl, _Status, IConnectionPointContainer
    {
        /// <summary>The teeth in chart order: upper row 18..11 21..28, lower row 48..41 31..38 (FDI numbers are the indexes).</summary>
        private static readonly short[] UpperRow = { 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28 };
        private static readonly short[] LowerRow = { 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38 };
        private const int LabelHeight = 16;
        private const int MtHeight = 18;

        private sealed class Mark
        {
            public string Name;
            public int Colour;
            public short Surface;
        }

        private sealed class Label
        {
            public string Caption = "";
            public string Tag = "";
            public int BackColor = unchecked((int)0x8000000F);
            public float Left = -1;
            public float Width = -1;
            public bool Visible = true;
        }

        private readonly Dictionary<short, Label> labels = new Dictionary<short, Label>();
        private readonly Dictionary<short, List<Mark>> marks = new Dictionary<short, List<Mark>>();
        private readonly Dictionary<short, Label> picLabels = new Dictionary<short, Label>();
        private readonly AxHosting.ConnectionPoint events;
        private int teethWidth;

        public Status()
        {
            events = new AxHosting.ConnectionPoint(this, typeof(__Status));
            MtCaption = "";
            MtTag = "";
            MtBackColor = 0x8000000F;
            MtLeft = -1;
            MtWidth = -1;
            DoubleBuffered = true;
            foreach (short i in UpperRow) labels[i] = new Label { Caption = i.ToString() };
            foreach (short i in LowerRow) labels[i] = new Label { Caption = i.ToString() };
        }

        public float MtLeft { get; set; }
        public float MtWidth { get; set; }
        public string MtCaption { get; set; }
        public uint MtBackColor { get; set; }
        public string MtTag { get; set; }

        private Label LabelOf(short idx)
        {
            Label label;
            if (!labels.TryGetValue(idx, out label)) labels[idx] = label = new Label();
            return label;
        }

        private void AddMark(short idx, string name, int colour, short surface)
        {
            List<Mark> list;
            if (!marks.TryGetValue(idx, out list)) marks[idx] = list = new List<Mark>();
            list.Add(new Mark { Name = name, Colour = colour, Surface = surface });
            Invalidate();
        }

        public void ResizeTeethBoxes(ref int lngWidth) { teethWidth = lngWidth; Invalidate(); }
        public void XReset(ref short idx) { marks.Remove(idx); Invalidate(); }
        public void XBroledd(ref short idx) { AddMark(idx, "Bl", 0, 0); }
        public void XBropillar(ref short idx) { AddMark(idx, "Bp", 0, 0); }
        public void XEndo(ref short idx, ref int Farge) { AddMark(idx, "En", Farge, 0); }
        public void XEx(ref short idx) { AddMark(idx, "Ex", 0, 0); }
        public void XFlate(ref int Farge, ref short idx, ref short Fl) { AddMark(idx, "F", Farge, Fl); }
        public void XKaries(ref int Farge, ref short idx, ref short Fl, ref short CodeX) { AddMark(idx, "K" + (CodeX != 0 ? CodeX.ToString() : ""), Farge, Fl); }
        public void XKrone(ref short idx) { AddMark(idx, "Kr", 0, 0); }
        public void XManglende(ref short idx) { AddMark(idx, "M", 0, 0); }
        public void XMTann(ref short idx) { AddMark(idx, "Mt", 0, 0); }
        public void XObs(ref int Farge, ref short idx, ref short Fl) { AddMark(idx, "O", Farge, Fl); }
        public void XProtese(ref short idx) { AddMark(idx, "Pr", 0, 0); }
        public void XRotrest(ref short idx) { AddMark(idx, "R", 0, 0); }
        public void XSTann(ref short idx) { AddMark(idx, "St", 0, 0); }
        public void XEndoF(ref short idx, ref int Farge) { AddMark(idx, "EnF", Farge, 0); }
        public void XTraume(ref short idx, ref int Farge) { AddMark(idx, "Tr", Farge, 0); }
        public void XSkrue(ref short idx, ref int Farge) { AddMark(idx, "Sk", Farge, 0); }
        public void XKirurgi(ref short idx, ref int Farge) { AddMark(idx, "Ki", Farge, 0); }
        public void XAgenesi(ref short idx, ref int Farge) { AddMark(idx, "Ag", Farge, 0); }
        public void SetTnLBackColor(ref short idx, ref int BackColor) { LabelOf(idx).BackColor = BackColor; Invalidate(); }

        public float get_TnLWidth(ref short Index) { return LabelOf(Index).Width; }
        public void set_TnLWidth(ref short Index, float p1) { LabelOf(Index).Width = p1; Invalidate(); }
        public string get_TnLCaption(ref short Index) { return LabelOf(Index).Caption; }
        public void set_TnLCaption(ref short Index, string p1) { LabelOf(Index).Caption = p1 ?? ""; Invalidate(); }
        public string get_TnLTag(ref short Index) { return LabelOf(Index).Tag; }
        public void set_TnLTag(ref short Index, string p1) { LabelOf(Index).Tag = p1 ?? ""; }
        public float get_TnLLeft(ref short Index) { return LabelOf(Index).Left; }
        public void set_TnLLeft(ref short Index, float p1) { LabelOf(Index).Left = p1; Invalidate(); }

        private Label PicLabelOf(short idx)
        {
            Label label;
            if (!picLabels.TryGetValue(idx, out label)) picLabels[idx] = label = new Label { Visible = false };
            return label;
        }

        public bool get_PicLVisible(ref short Index) { return PicLabelOf(Index).Visible; }
        public void set_PicLVisible(ref short Index, bool p1) { PicLabelOf(Index).Visible = p1; Invalidate(); }
        public string get_PicLCaption(ref short Index) { return PicLabelOf(Index).Caption; }
        public void set_PicLCaption(ref short Index, string p1) { PicLabelOf(Index).Caption = p1 ?? ""; Invalidate(); }

        // ---- layout and drawing of the state ----

        private int ToothWidth
        {
            get { return Math.Max(8, (teethWidth > 0 ? Math.Min(teethWidth, ClientSize.Width) : ClientSize.Width) / UpperRow.Length); }
        }

        private Rectangle MtBounds
        {
            get { return new Rectangle(0, 0, Math.Min(ClientSize.Width, 60), MtHeight); }
        }

        /// <summary>Label box and tooth box of the tooth at column col of the upper or lower row.</summary>
        private void ToothBounds(bool upper, int col, out Rectangle label, out Rectangle tooth)
        {
            int w = ToothWidth;
            int rowHeight = Math.Max(LabelHeight * 2, (ClientSize.Height - MtHeight) / 2);
            int top = MtHeight + (upper ? 0 : rowHeight);
            int toothHeight = rowHeight - LabelHeight;
            if (upper)
            {
                tooth = new Rectangle(col * w, top, w, toothHeight);
                label = new Rectangle(col * w, top + toothHeight, w, LabelHeight);
            }
            else
            {
                label = new Rectangle(col * w, top, w, LabelHeight);
                tooth = new Rectangle(col * w, top + LabelHeight, w, toothHeight);
            }
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            using (Brush mtBrush = new SolidBrush(AxHosting.OleColor.ToColor(unchecked((int)MtBackColor))))
                g.FillRectangle(mtBrush, MtBounds);
            g.DrawRectangle(Pens.Gray, MtBounds);
            TextRenderer.DrawText(g, MtCaption, Font, MtBounds, ForeColor);
            for (int row = 0; row < 2; row++)
            {
                short[] teeth = row == 0 ? UpperRow : LowerRow;
                for (int col = 0; col < teeth.Length; col++)
                {
                    Rectangle labelBox, toothBox;
                    ToothBounds(row == 0, col, out labelBox, out toothBox);
                    Label label = LabelOf(teeth[col]);
                    using (Brush b = new SolidBrush(AxHosting.OleColor.ToColor(label.BackColor)))
                        g.FillRectangle(b, labelBox);
                    g.DrawRectangle(Pens.Gray, labelBox);
                    TextRenderer.DrawText(g, label.Caption, Font, labelBox, ForeColor);
                    g.DrawRectangle(Pens.Gray, toothBox);
                    List<Mark> list;
                    if (!marks.TryGetValue(teeth[col], out list)) continue;
                    int y = toothBox.Top + 1;
                    foreach (Mark mark in list)
                    {
                        Rectangle line = new Rectangle(toothBox.Left, y, toothBox.Width, Font.Height);
                        TextRenderer.DrawText(g, mark.Name, Font, line, mark.Colour == 0 ? ForeColor : AxHosting.OleColor.ToColor(mark.Colour));
                        y += Font.Height;
                    }
                }
            }
        }

        // ---- the control's events ----

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (MtBounds.Contains(e.Location))
            {
                foreach (__Status sink in events.Sinks<__Status>()) sink.MtClick();
                return;
            }
            short idx;
            if (HitLabel(e.Location, out idx))
                foreach (__Status sink in events.Sinks<__Status>()) sink.TnLClick(ref idx);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            short idx;
            Rectangle tooth;
            if (!HitTooth(e.Location, out idx, out tooth)) return;
            // VB button and shift codes: 1 left, 2 right, 4 middle; 1 Shift, 2 Ctrl, 4 Alt.
            short button = (short)(e.Button == MouseButtons.Left ? 1 : e.Button == MouseButtons.Right ? 2 : e.Button == MouseButtons.Middle ? 4 : 0);
            short shift = (short)(((ModifierKeys & Keys.Shift) != 0 ? 1 : 0) | ((ModifierKeys & Keys.Control) != 0 ? 2 : 0) | ((ModifierKeys & Keys.Alt) != 0 ? 4 : 0));
            float x = e.X - tooth.Left;
            float y = e.Y - tooth.Top;
            foreach (__Status sink in events.Sinks<__Status>()) sink.TannPMouseDown(ref idx, ref button, ref shift, ref x, ref y);
        }

        private bool HitLabel(Point p, out short idx)
        {
            for (int row = 0; row < 2; row++)
            {
                short[] teeth = row == 0 ? UpperRow : LowerRow;
                for (int col = 0; col < teeth.Length; col++)
                {
                    Rectangle labelBox, toothBox;
                    ToothBounds(row == 0, col, out labelBox, out toothBox);
                    if (labelBox.Contains(p)) { idx = teeth[col]; return true; }
                }
            }
            idx = 0;
            return false;
        }

        private bool HitTooth(Point p, out short idx, out Rectangle tooth)
        {
            for (int row = 0; row < 2; row++)
            {
                short[] teeth = row == 0 ? UpperRow : LowerRow;
                for (int col = 0; col < teeth.Length; col++)
                {
                    Rectangle labelBox;
                    ToothBounds(row == 0, col, out labelBox, out tooth);
                    if (tooth.Contains(p)) { idx = teeth[col]; return true; }
                }
            }
            idx = 0;
            tooth = Rectangle.Empty;
            return false;
        }

        void IConnectionPointContainer.FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            ppCP = AxHosting.ConnectionPoint.Find(riid, events);
        }

        void IConnectionPointContainer.EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotSupportedException();
        }
    }
}
