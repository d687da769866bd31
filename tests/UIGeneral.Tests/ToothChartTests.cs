using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Reflection;
using Infragistics.Win.UltraWinExplorerBar;
using OPUS.BusinessLogic.Enums;
using OPUS.UI.Components;
using Xunit;

namespace UIGeneral.Tests
{
    public class ToothChartTests
    {
        // One tooth's statuses painted as the chart paints its selected surfaces (white pen of 1, in order):
        // an amalgam filling on the occlusal surface, porcelain on the buccal one, caries marked on the occlusal.
        [Fact]
        public void ToothStatuses_PaintTheirSurfacesInTheirColours()
        {
            // The tooth's start surfaces; a status takes a copy of its surface's path, as RecordGraphicsUI marks.
            var occlusal = new StartCrownSurface(16) { SurfaceType = SurfaceTypes.Occlusal, SurfacePoint = new PointF(10, 10) };
            occlusal.SurfaceGraphicsPath.AddRectangle(new Rectangle(10, 10, 30, 30));
            var buccal = new StartCrownSurface(16) { SurfaceType = SurfaceTypes.Buccal, SurfacePoint = new PointF(50, 10) };
            buccal.SurfaceGraphicsPath.AddRectangle(new Rectangle(50, 10, 30, 30));

            var amalgam = new AmalgamSurface { ToothNumber = 16, SurfaceType = occlusal.SurfaceType,
                                               SurfaceGraphicsPath = (GraphicsPath)occlusal.SurfaceGraphicsPath.Clone() };
            var porcelain = new PorclainSurface { ToothNumber = 16, SurfaceType = buccal.SurfaceType,
                                                  SurfaceGraphicsPath = (GraphicsPath)buccal.SurfaceGraphicsPath.Clone() };
            var caries = new CariesCodeX0Surface { ToothNumber = 16, SurfaceType = occlusal.SurfaceType,
                                                   SurfacePoint = occlusal.SurfacePoint };

            using (var bmp = new Bitmap(100, 50))
            {
                Graphics g = Graphics.FromImage(bmp);
                g.Clear(Color.White);
                Pen pen = new Pen(Color.White, 1f);
                foreach (ToothSurface s in new ToothSurface[] { amalgam, porcelain, caries })
                    s.DrawSurface(ref g, ref pen);
                g.Dispose();

                AssertNear(Color.FromArgb(95, 95, 95), bmp.GetPixel(30, 30));     // black at alpha 160 over white
                AssertNear(Color.FromArgb(210, 182, 229), bmp.GetPixel(65, 25));  // (160, 100, 200) at alpha 120
                AssertNear(Color.Red, bmp.GetPixel(17, 18));                      // the caries square at point + (3, 4)
                AssertNear(Color.White, bmp.GetPixel(45, 25));                    // between the surfaces
            }
        }

        // A crown (26300) chosen in the planned bar is a whole-tooth treatment: with crown surfaces marked on teeth 16
        // (two) and 17, the panel accepts the marks, tells the host to clear them, sends one click per tooth, then the
        // treatment { code, fordid, type 3 = planned }.
        [Fact]
        public void CrownChosenWithCrownSurfacesMarked_BecomesOneMarkPerTooth()
        {
            using (var panel = new RecordGraphicsPanel())
            {
                SurfaceCollection2 marked = panel.RecordGraphics.RecordGraphicsUI.MarkedCollection;
                marked.Add(new StartCrownSurface(16) { SurfaceType = SurfaceTypes.Occlusal });
                marked.Add(new StartCrownSurface(16) { SurfaceType = SurfaceTypes.Buccal });
                marked.Add(new StartCrownSurface(17) { SurfaceType = SurfaceTypes.Lingual });
                var events = new List<string>();
                int[] treatment = null;
                panel.AllSurfacesCleared += () => events.Add("cleared");
                panel.SurfaceClicked += (s, e) => events.Add(e.toothNumber + ":" + e.surfaceIndex + ":" + e.surfaceMarked);
                panel.TreatmentSelected += (s, args) => treatment = args;

                var bar = (UltraExplorerBar)typeof(RecordGraphicsPanel).GetField("plannedExplorerBar", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(panel);
                UltraExplorerBarItem crown = bar.Groups["Planned2"].Items["26300"];
                bar.ActiveItem = crown;
                typeof(RecordGraphicsPanel).GetMethod("leftExplorerBar_ItemClick", BindingFlags.NonPublic | BindingFlags.Instance, null,
                    new[] { typeof(object), typeof(ItemEventArgs) }, null).Invoke(panel, new object[] { bar, new ItemEventArgs(crown) });

                Assert.Equal(new[] { "cleared", "16:8:True", "17:8:True" }, events);
                Assert.Equal(26300, treatment[0]);
                Assert.Equal(3, treatment[2]);
            }
        }

        private static void AssertNear(Color expected, Color actual)
        {
            Assert.True(System.Math.Abs(expected.R - actual.R) <= 3 && System.Math.Abs(expected.G - actual.G) <= 3
                        && System.Math.Abs(expected.B - actual.B) <= 3, "expected " + expected + ", got " + actual);
        }
    }
}
