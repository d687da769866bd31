// Stands in for the NorveRen ActiveX control ctl_Tenner (ProgId NorveRen.ctl_Tenner, the teeth widget of the
// technician order; the OCX is not rebuilt). It keeps the teeth marked through SettTann (implant, attachment,
// clasp) for the record set in ID and draws nothing more than that state. The control's own database is not
// there: SaveData keeps the marks of the record in memory, and ReLoad/HentData/HentOpusData show them again.
// Compiled into AxInterop.NorveRen, where the Axctl_Tenner host finds it by the control's CLSID.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;

namespace NorveRen.Server
{
    [ProgId("NorveRen.ctl_Tenner"), Guid("D92DFE03-FA9F-42BA-94D9-AAA67B586FA6"), ClassInterface(ClassInterfaceType.None)]
    public class ctl_Tenner : UserControl, _ctl_Tenner, IConnectionPointContainer
    {
        private static readonly short[] UpperRow = { 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28 };
        private static readonly short[] LowerRow = { 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38 };

        private struct Tooth
        {
            public bool Implantat;
            public bool Fester;
            public bool Klammer;
        }

        /// <summary>The marks saved per record, for as long as the program runs.</summary>
        private static readonly Dictionary<int, Dictionary<short, Tooth>> saved = new Dictionary<int, Dictionary<short, Tooth>>();

        private Dictionary<short, Tooth> teeth = new Dictionary<short, Tooth>();
        private readonly AxHosting.ConnectionPoint events;

        public ctl_Tenner()
        {
            events = new AxHosting.ConnectionPoint(this, typeof(__ctl_Tenner));
            DoubleBuffered = true;
        }

        public int ID { get; set; }

        public void ReLoad()
        {
            Dictionary<short, Tooth> marks;
            lock (saved)
                teeth = saved.TryGetValue(ID, out marks) ? new Dictionary<short, Tooth>(marks) : new Dictionary<short, Tooth>();
            Invalidate();
        }

        public void SettTann(ref short Kode, ref bool Implantat, ref bool Fester, ref bool Klammer)
        {
            if (Implantat || Fester || Klammer)
                teeth[Kode] = new Tooth { Implantat = Implantat, Fester = Fester, Klammer = Klammer };
            else
                teeth.Remove(Kode);
            Invalidate();
        }

        public string BStr(ref object str)
        {
            return str == null || str is DBNull ? "" : Convert.ToString(str);
        }

        public void HentData()
        {
            ReLoad();
        }

        public void SaveData()
        {
            lock (saved) saved[ID] = new Dictionary<short, Tooth>(teeth);
        }

        public void HentOpusData()
        {
            ReLoad();
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int w = Math.Max(8, ClientSize.Width / UpperRow.Length);
            int h = Math.Max(16, ClientSize.Height / 2);
            for (int row = 0; row < 2; row++)
            {
                short[] codes = row == 0 ? UpperRow : LowerRow;
                for (int col = 0; col < codes.Length; col++)
                {
                    Rectangle box = new Rectangle(col * w, row * h, w - 1, h - 1);
                    e.Graphics.DrawRectangle(Pens.Gray, box);
                    Tooth tooth;
                    string text = codes[col].ToString();
                    if (teeth.TryGetValue(codes[col], out tooth))
                        text += "\n" + (tooth.Implantat ? "I" : "") + (tooth.Fester ? "F" : "") + (tooth.Klammer ? "K" : "");
                    TextRenderer.DrawText(e.Graphics, text, Font, box, ForeColor);
                }
            }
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
