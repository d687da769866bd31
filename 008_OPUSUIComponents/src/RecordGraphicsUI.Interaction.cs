/*
 * Handles clicks, painting and bitmap drawing for a tooth chart spread over several picture boxes
 * on the graphics form. A mouse-down on PictureBox1 goes to HitTest2, which either unmarks a
 * surface or copies the hit start surface into _selectedMarkedCollection, and then raises a
 * surface-clicked event. The paint handlers then draw _selectedSurfaceCollection2 first and the
 * marked surfaces on top. Tooth-number labels and periodontal pocket values are drawn straight
 * into the Image bitmaps of PictureBox2 and the two perio boxes, and each drawing step is followed
 * by an Invalidate so the change appears. Several drawing methods borrow the _graphics field as
 * their current target and set it back to null when they finish.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.Windows.Forms;
using System.Xml.Serialization;
using OPUS.Data.Dental;
using OPUS.Global;
using OPUS.UI.Components.Properties;
using OPUS.UI.General;

namespace OPUS.UI.Components
{
	public partial class RecordGraphicsUI : IDisposable
	{
		/// <summary>
		/// Decides what a click at (x, y) means. A hit in a tooth-number strip goes to
		/// HandleTeethNumbersClick. A hit on an already marked surface removes that mark. Otherwise
		/// the first start surface that contains the point becomes a new mark.
		/// </summary>
		private void HitTest2(int x, int y)
		{
			try
			{
				// The strips are tested against the y coordinate, using the height of tooth 18's
				// number rectangle as the strip height. They are skipped when only roots are
				// visible, so in that view every click falls through to the surface search.
				if (this._visibleAreas != RecordGraphicAreas.ROOTS && (y < GraphicsHelper.TOOTHNUMBER_UPPER_X + GraphicsHelper.GetToothNumberRect(18).Height && y > GraphicsHelper.TOOTHNUMBER_UPPER_X || y < GraphicsHelper.TOOTHNUMBER_LOWER_X + GraphicsHelper.GetToothNumberRect(18).Height && y > GraphicsHelper.TOOTHNUMBER_LOWER_X))
				{
					this.HandleTeethNumbersClick(x, y);
				}
				else
				{
					ToothSurface toothSurface = null;
					int i = 0;
					bool surfaceUnmarked = false;
					int count = this._selectedMarkedCollection.Count;
					// Marked surfaces are checked first, so a second click on the same spot works
					// as a toggle. The loop stops after the first removal, so the shortened list
					// is never indexed again. The event carries false to signal the unmark, and
					// the whole box is repainted because the mark's area must be cleared.
					if (count > 0)
					{
						for (i = 0; i < count; i++)
						{
							ToothSurface item = this._selectedMarkedCollection[i];
							if (item.SurfaceGraphicsPath.IsVisible(x, y))
							{
								surfaceUnmarked = true;
								this._selectedMarkedCollection.Remove(item);
								this.GraphicsForm.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(item.ToothNumber, JournalUtils.MapSurfaceTypeToOldSurfaceNumber(item.ToothNumber, item.SurfaceType), (int)item.SurfaceType, false));
								this._graphicsForm.PictureBox1.Invalidate();
								break;
							}
						}
					}
					// Teeth are searched quadrant by quadrant, from 11–15 up to 41–45, and the
					// first tooth that reports a hit wins. Teeth x6–x8 of each quadrant are
					// searched only in the Show32 view.
					if (!surfaceUnmarked)
					{
						for (i = 11; i <= 15; i++)
						{
							toothSurface = this._teethCollection2[i].CheckIfInsideStartSurfaces(x, y);
							if (toothSurface != null)
							{
								break;
							}
						}
						if (toothSurface == null && this._graphicsViewStyle == GraphicsViewStyle.Show32)
						{
							for (i = 16; i <= 18; i++)
							{
								toothSurface = this._teethCollection2[i].CheckIfInsideStartSurfaces(x, y);
								if (toothSurface != null)
								{
									break;
								}
							}
						}
						if (toothSurface == null)
						{
							for (i = 21; i <= 25; i++)
							{
								toothSurface = this._teethCollection2[i].CheckIfInsideStartSurfaces(x, y);
								if (toothSurface != null)
								{
									break;
								}
							}
						}
						if (toothSurface == null && this._graphicsViewStyle == GraphicsViewStyle.Show32)
						{
							for (i = 26; i <= 28; i++)
							{
								toothSurface = this._teethCollection2[i].CheckIfInsideStartSurfaces(x, y);
								if (toothSurface != null)
								{
									break;
								}
							}
						}
						if (toothSurface == null)
						{
							for (i = 31; i <= 35; i++)
							{
								toothSurface = this._teethCollection2[i].CheckIfInsideStartSurfaces(x, y);
								if (toothSurface != null)
								{
									break;
								}
							}
						}
						if (toothSurface == null && this._graphicsViewStyle == GraphicsViewStyle.Show32)
						{
							for (i = 36; i <= 38; i++)
							{
								toothSurface = this._teethCollection2[i].CheckIfInsideStartSurfaces(x, y);
								if (toothSurface != null)
								{
									break;
								}
							}
						}
						if (toothSurface == null)
						{
							for (i = 41; i <= 45; i++)
							{
								toothSurface = this._teethCollection2[i].CheckIfInsideStartSurfaces(x, y);
								if (toothSurface != null)
								{
									break;
								}
							}
						}
						if (toothSurface == null && this._graphicsViewStyle == GraphicsViewStyle.Show32)
						{
							for (i = 46; i <= 48; i++)
							{
								toothSurface = this._teethCollection2[i].CheckIfInsideStartSurfaces(x, y);
								if (toothSurface != null)
								{
									break;
								}
							}
						}
					}
					// The checks below keep the marked set either all crown surfaces or all root
					// and triangle surfaces. A conflicting click shows an error and returns before
					// any mark is added or any event is raised.
					if (toothSurface != null)
					{
						if (toothSurface is CrownSurface)
						{
							if (this.CheckIfRootOrTriangleSurfaceIsMarked())
							{
								UserMessage.ShowError(Resources.CrownRootSimultaneously);
								return;
							}
							// The mark is a new object with a cloned GraphicsPath, so it does not
							// share a path with the tooth's own start surface.
							StartCrownSurface startCrownSurface = new StartCrownSurface();
							startCrownSurface.ToothNumber = toothSurface.ToothNumber;
							startCrownSurface.SurfaceGraphicsPath = (GraphicsPath)toothSurface.SurfaceGraphicsPath.Clone();
							startCrownSurface.SurfacePoint = toothSurface.SurfacePoint;
							startCrownSurface.SurfaceType = toothSurface.SurfaceType;
							startCrownSurface.CodeX = toothSurface.CodeX;
							this._selectedMarkedCollection.Add(startCrownSurface);
							// Only the bounds of the new path are invalidated, and Update repaints
							// that area at once instead of waiting for the message loop.
							this._graphicsForm.PictureBox1.Invalidate(Rectangle.Truncate(startCrownSurface.SurfaceGraphicsPath.GetBounds()));
							this._graphicsForm.PictureBox1.Update();
						}
						else if (toothSurface is RootSurface)
						{
							if (this.CheckIfCrownSurfaceIsMarked())
							{
								UserMessage.ShowError(Resources.CrownRootSimultaneously);
								return;
							}
							// The cast relies on the hit root surface being a StartRootSurface,
							// because ShortRootPath is copied from it as well.
							StartRootSurface startRootSurface = (StartRootSurface)toothSurface;
							StartRootSurface markedRootSurface = new StartRootSurface();
							markedRootSurface.ToothNumber = startRootSurface.ToothNumber;
							markedRootSurface.SurfaceGraphicsPath = (GraphicsPath)startRootSurface.SurfaceGraphicsPath.Clone();
							markedRootSurface.ShortRootPath = (GraphicsPath)startRootSurface.ShortRootPath.Clone();
							markedRootSurface.SurfacePoint = startRootSurface.SurfacePoint;
							markedRootSurface.SurfaceType = startRootSurface.SurfaceType;
							markedRootSurface.CodeX = startRootSurface.CodeX;
							this._selectedMarkedCollection.Add(markedRootSurface);
							this._graphicsForm.PictureBox1.Invalidate(Rectangle.Truncate(markedRootSurface.SurfaceGraphicsPath.GetBounds()));
							this._graphicsForm.PictureBox1.Update();
						}
						else if (toothSurface is TriangleSurface)
						{
							if (this.CheckIfCrownSurfaceIsMarked())
							{
								UserMessage.ShowError(Resources.CrownRootSimultaneously);
								return;
							}
							StartTriangleSurface startTriangleSurface = new StartTriangleSurface();
							startTriangleSurface.ToothNumber = toothSurface.ToothNumber;
							startTriangleSurface.SurfaceGraphicsPath = (GraphicsPath)toothSurface.SurfaceGraphicsPath.Clone();
							startTriangleSurface.SurfacePoint = toothSurface.SurfacePoint;
							startTriangleSurface.SurfaceType = toothSurface.SurfaceType;
							startTriangleSurface.CodeX = toothSurface.CodeX;
							this._selectedMarkedCollection.Add(startTriangleSurface);
							this._graphicsForm.PictureBox1.Invalidate(Rectangle.Truncate(startTriangleSurface.SurfaceGraphicsPath.GetBounds()));
							this._graphicsForm.PictureBox1.Update();
						}
						// Raised with true for any hit surface, whichever of the three branches
						// ran. It reports the tooth, the surface number mapped by JournalUtils and
						// the raw SurfaceType value.
						this.GraphicsForm.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(toothSurface.ToothNumber, JournalUtils.MapSurfaceTypeToOldSurfaceNumber(toothSurface.ToothNumber, toothSurface.SurfaceType), (int)toothSurface.SurfaceType, true));
					}
				}
			}
			catch (Exception ex)
			{
				// Any exception in the hit test is reported to the user with its stack trace
				// instead of escaping the mouse handler.
				UserMessage.ShowError(ex.Message + "\n" + ex.StackTrace);
			}
		}

		private bool CheckIfRootSurfaceIsMarked()
		{
			foreach (object current in this._selectedMarkedCollection)
			{
				if ((ToothSurface)current is RootSurface)
				{
					return true;
				}
			}
			return false;
		}

		/// <summary>
		/// Used before a crown surface is marked, because crowns may not be marked alongside roots
		/// or triangles.
		/// </summary>
		private bool CheckIfRootOrTriangleSurfaceIsMarked()
		{
			foreach (ToothSurface toothSurface in this._selectedMarkedCollection)
			{
				if (toothSurface is TriangleSurface || toothSurface is RootSurface)
				{
					return true;
				}
			}
			return false;
		}

		/// <summary>
		/// Used before a root or triangle surface is marked, the counterpart of the check above.
		/// </summary>
		private bool CheckIfCrownSurfaceIsMarked()
		{
			foreach (object current in this._selectedMarkedCollection)
			{
				if ((ToothSurface)current is CrownSurface)
				{
					return true;
				}
			}
			return false;
		}

		/// <summary>
		/// Turns a surface number from 1 to 5 into one or two surface indices for the given tooth.
		/// Unused slots stay -1. For example, tooth 26 with surface 1 gives {4, 5}, and tooth 21
		/// with surface 4 gives {0, -1}.
		/// </summary>
		private int[] MapSurfaceNumber(int toothNumber, int surfaceNumber)
		{
			// Any negative surface number stands for every surface, giving the indices 0 through
			// 13.
			if (surfaceNumber < 0)
			{
				int[] allSurfaces = new int[14];
				for (int i = 0; i < allSurfaces.Length; i++)
				{
					allSurfaces[i] = i;
				}
				return allSurfaces;
			}
			// A surface number outside 1–5 on a known tooth matches no case and returns {-1, -1}.
			int[] surfaceIndices = new int[]
			{
				-1,
				-1
			};
			// Teeth x6–x8 map surfaces 1 and 5 to two indices each, while teeth x1–x5 map every
			// surface to a single index.
			if (toothNumber <= 18 && toothNumber > 15)
			{
				switch (surfaceNumber)
				{
				case 1:
					surfaceIndices[0] = 4;
					surfaceIndices[1] = 5;
					break;
				case 2:
					surfaceIndices[0] = 0;
					break;
				case 3:
					surfaceIndices[0] = 6;
					break;
				case 4:
					surfaceIndices[0] = 3;
					break;
				case 5:
					surfaceIndices[0] = 1;
					surfaceIndices[1] = 2;
					break;
				}
				return surfaceIndices;
			}
			if (toothNumber <= 15 && toothNumber > 10)
			{
				switch (surfaceNumber)
				{
				case 1:
					surfaceIndices[0] = 3;
					break;
				case 2:
					surfaceIndices[0] = 0;
					break;
				case 3:
					surfaceIndices[0] = 4;
					break;
				case 4:
					surfaceIndices[0] = 2;
					break;
				case 5:
					surfaceIndices[0] = 1;
					break;
				}
				return surfaceIndices;
			}
			if (toothNumber <= 48 && toothNumber > 45)
			{
				switch (surfaceNumber)
				{
				case 1:
					surfaceIndices[0] = 4;
					surfaceIndices[1] = 5;
					break;
				case 2:
					surfaceIndices[0] = 0;
					break;
				case 3:
					surfaceIndices[0] = 6;
					break;
				case 4:
					surfaceIndices[0] = 3;
					break;
				case 5:
					surfaceIndices[0] = 1;
					surfaceIndices[1] = 2;
					break;
				}
				return surfaceIndices;
			}
			if (toothNumber <= 45 && toothNumber > 40)
			{
				switch (surfaceNumber)
				{
				case 1:
					surfaceIndices[0] = 3;
					break;
				case 2:
					surfaceIndices[0] = 0;
					break;
				case 3:
					surfaceIndices[0] = 4;
					break;
				case 4:
					surfaceIndices[0] = 2;
					break;
				case 5:
					surfaceIndices[0] = 1;
					break;
				}
				return surfaceIndices;
			}
			// Quadrants 2 and 3 swap the targets of surfaces 2 and 4 compared with quadrants 1 and
			// 4. For example, tooth 27 with surface 2 gives index 3, but tooth 17 with surface 2
			// gives index 0.
			if (toothNumber <= 28 && toothNumber > 25)
			{
				switch (surfaceNumber)
				{
				case 1:
					surfaceIndices[0] = 4;
					surfaceIndices[1] = 5;
					break;
				case 2:
					surfaceIndices[0] = 3;
					break;
				case 3:
					surfaceIndices[0] = 6;
					break;
				case 4:
					surfaceIndices[0] = 0;
					break;
				case 5:
					surfaceIndices[0] = 1;
					surfaceIndices[1] = 2;
					break;
				}
				return surfaceIndices;
			}
			if (toothNumber <= 25 && toothNumber > 20)
			{
				switch (surfaceNumber)
				{
				case 1:
					surfaceIndices[0] = 3;
					break;
				case 2:
					surfaceIndices[0] = 2;
					break;
				case 3:
					surfaceIndices[0] = 4;
					break;
				case 4:
					surfaceIndices[0] = 0;
					break;
				case 5:
					surfaceIndices[0] = 1;
					break;
				}
				return surfaceIndices;
			}
			if (toothNumber <= 38 && toothNumber > 35)
			{
				switch (surfaceNumber)
				{
				case 1:
					surfaceIndices[0] = 4;
					surfaceIndices[1] = 5;
					break;
				case 2:
					surfaceIndices[0] = 3;
					break;
				case 3:
					surfaceIndices[0] = 6;
					break;
				case 4:
					surfaceIndices[0] = 0;
					break;
				case 5:
					surfaceIndices[0] = 1;
					surfaceIndices[1] = 2;
					break;
				}
				return surfaceIndices;
			}
			if (toothNumber <= 35 && toothNumber > 30)
			{
				switch (surfaceNumber)
				{
				case 1:
					surfaceIndices[0] = 3;
					break;
				case 2:
					surfaceIndices[0] = 2;
					break;
				case 3:
					surfaceIndices[0] = 4;
					break;
				case 4:
					surfaceIndices[0] = 0;
					break;
				case 5:
					surfaceIndices[0] = 1;
					break;
				}
				return surfaceIndices;
			}
			// Tooth numbers outside 11–18, 21–28, 31–38 and 41–48 return null, not an array.
			return null;
		}

		private void PictureBox1_MouseDown(object sender, MouseEventArgs e)
		{
			this.HitTest2(e.X, e.Y);
		}

		/// <summary>
		/// Draws only surfaces whose OCode is oKodeOvertallig. Saved surfaces are drawn first and
		/// marked ones after, so marks appear on top.
		/// </summary>
		private void PictureBox2_Paint(object sender, PaintEventArgs e)
		{
			int count = 0;
			int i = 0;
			// The paint Graphics is valid only during this event, which is why the field is
			// cleared at the end.
			this._graphics = e.Graphics;
			this._graphics.SmoothingMode = SmoothingMode.HighQuality;
			this._graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit;
			Pen pen = new Pen(Color.White, 1f);
			count = this._selectedSurfaceCollection2.Count;
			try
			{
				for (i = 0; i < count; i++)
				{
					ToothSurface toothSurface = this._selectedSurfaceCollection2[i];
					if (toothSurface.OCode == PaintStyle.oKodeOvertallig)
					{
						toothSurface.DrawSurface(ref this._graphics, ref pen);
					}
				}
			}
			catch (ArgumentOutOfRangeException)
			{
			}
			// An ArgumentOutOfRangeException in the first loop only ends that loop, and the marked
			// surfaces are still drawn.
			count = this._selectedMarkedCollection.Count;
			for (i = 0; i < count; i++)
			{
				ToothSurface toothSurface = this._selectedMarkedCollection[i];
				if (toothSurface.OCode == PaintStyle.oKodeOvertallig)
				{
					toothSurface.DrawSurface(ref this._graphics, ref pen);
				}
			}
			this._graphics = null;
			pen.Dispose();
		}

		/// <summary>
		/// Filters saved surfaces by visible area: SurfaceType values up to 12 draw when CROWNS is
		/// on, and 13 and above draw when ROOTS is on. For example, a type-14 surface is skipped in
		/// a crowns-only view.
		/// </summary>
		private void PictureBox1_Paint2(object sender, PaintEventArgs e)
		{
			int count = 0;
			int i = 0;
			this._graphics = e.Graphics;
			this._graphics.SmoothingMode = SmoothingMode.HighQuality;
			this._graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit;
			Pen pen = new Pen(Color.White, 1f);
			count = this._selectedSurfaceCollection2.Count;
			try
			{
				for (i = 0; i < count; i++)
				{
					ToothSurface toothSurface = this._selectedSurfaceCollection2[i];
					if (toothSurface != null)
					{
						if ((int)toothSurface.SurfaceType <= 12 && (this._visibleAreas & RecordGraphicAreas.CROWNS) != 0)
						{
							toothSurface.DrawSurface(ref this._graphics, ref pen);
						}
						else
						{
							if ((int)toothSurface.SurfaceType >= 13 && (this._visibleAreas & RecordGraphicAreas.ROOTS) != 0)
							{
								toothSurface.DrawSurface(ref this._graphics, ref pen);
							}
						}
					}
				}
			}
			catch (ArgumentOutOfRangeException)
			{
			}
			catch
			{
			}
			// Marked surfaces are drawn whatever the visible areas, so a selection stays visible
			// in every view.
			count = this._selectedMarkedCollection.Count;
			for (i = 0; i < count; i++)
			{
				this._selectedMarkedCollection[i].DrawSurface(ref this._graphics, ref pen);
			}
			this._graphics = null;
			pen.Dispose();
		}

		/// <summary>
		/// Writes one pocket value into the upper or lower perio bitmap, chosen by tooth.IsUp. The
		/// value is drawn over a red ellipse when isBlodning is set, or over a mask-coloured
		/// rectangle otherwise, and is also stored in PerioDisplayer.PocketDepth.
		/// </summary>
		public void InsertPerioValue(byte toothNumber, byte perioValue, bool isBlodning)
		{
			Font font = new Font("Arial", 8f, FontStyle.Bold);
			Pen pen = new Pen(Brushes.Black, 1f);
			Tooth2 tooth = this._teethCollection2[toothNumber];
			SolidBrush solidBrush;
			if (!this.IsMask2(toothNumber))
			{
				solidBrush = new SolidBrush(GraphicsHelper.MaskColor1);
			}
			else
			{
				solidBrush = new SolidBrush(GraphicsHelper.MaskColor2);
			}
			if (tooth.IsUp)
			{
				this._graphics = Graphics.FromImage(this._graphicsForm.PicPerioUP.Image);
			}
			else
			{
				this._graphics = Graphics.FromImage(this._graphicsForm.PicPerioDown.Image);
			}
			this._graphics.SmoothingMode = SmoothingMode.HighQuality;
			this._graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit;
			Rectangle rectangle = tooth.PerioDisplayer.GetRectangle();
			if (isBlodning)
			{
				this._graphics.FillEllipse(Brushes.Red, rectangle);
			}
			else
			{
				this._graphics.FillRectangle(solidBrush, rectangle);
			}
			// The text is shifted 3 pixels right inside the display rectangle, and the outline
			// ellipse is drawn after the fill so it stays visible.
			this._graphics.DrawString(perioValue.ToString(), font, Brushes.Black, rectangle.X + 3, rectangle.Y, StringFormat.GenericDefault);
			this._graphics.DrawEllipse(pen, rectangle);
			tooth.PerioDisplayer.PocketDepth = perioValue;
			// The drawing changed only the bitmap, so the matching box must be invalidated to show
			// it.
			if (tooth.IsUp)
			{
				this._graphicsForm.PicPerioUP.Invalidate();
			}
			else
			{
				this._graphicsForm.PicPerioDown.Invalidate();
			}
			solidBrush.Dispose();
			font.Dispose();
			pen.Dispose();
			this._graphics = null;
		}

		/// <summary>
		/// Draws every tooth label into PictureBox2's bitmap and sets _hasTeethNumbers, which later
		/// view switches read to decide whether to draw the labels again.
		/// </summary>
		public void InsertTeethNumbers()
		{
			this._hasTeethNumbers = true;
			StringFormat stringFormat = new StringFormat();
			stringFormat.FormatFlags = StringFormatFlags.NoWrap;
			this._graphics = Graphics.FromImage(this._graphicsForm.PictureBox2.Image);
			this._graphics.SmoothingMode = SmoothingMode.HighQuality;
			this._graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit;
			Font font = new Font("Arial", 9f, FontStyle.Bold);
			Pen pen = new Pen(Brushes.Black, 1f);
			foreach (object current in this._teethCollection2)
			{
				// _teethCollection2 enumerates as DictionaryEntry pairs, and the key is used to
				// look the tooth up again.
				DictionaryEntry dictionaryEntry = (DictionaryEntry)current;
				Tooth2 tooth = this._teethCollection2[(int)dictionaryEntry.Key];
				// In the milk view, teeth with MilkToothNumber 0 get no label.
				if (!this.IsMilkTeeth || tooth.MilkToothNumber != 0)
				{
					Rectangle rectangle = tooth.ToothNumberDisplay.GetRectangle();
					SolidBrush solidBrush = new SolidBrush(GraphicsHelper.MaskColor1);
					// A selected label is filled red. Otherwise the fill alternates between the
					// two mask colours according to IsMask2.
					if (tooth.ToothNumberDisplay.GetSelected())
					{
						solidBrush.Color = Color.Red;
					}
					else
					{
						if (this.IsMask2(tooth.ToothNumber))
						{
							solidBrush.Color = GraphicsHelper.MaskColor2;
						}
						else
						{
							solidBrush.Color = GraphicsHelper.MaskColor1;
						}
					}
					this._graphics.DrawRectangle(pen, rectangle);
					if (tooth.IsMilkTooth)
					{
						this._graphics.FillRectangle(solidBrush, rectangle);
						this._graphics.DrawString(tooth.MilkToothNumber.ToString(), font, Brushes.Black, rectangle, stringFormat);
					}
					else
					{
						this._graphics.FillRectangle(solidBrush, rectangle);
						this._graphics.DrawString(tooth.ToothNumber.ToString(), font, Brushes.Black, rectangle, stringFormat);
					}
				}
			}
			this._graphics = null;
			font.Dispose();
			pen.Dispose();
			stringFormat.Dispose();
			// Passing false leaves child controls out of the invalidation.
			this._graphicsForm.PictureBox2.Invalidate(false);
		}

		/// <summary>
		/// Hides the labels by painting the mask colour over each label rectangle in PictureBox2's
		/// bitmap, and clears each label's selected flag.
		/// </summary>
		public void EraseTeethNumbers()
		{
			this._hasTeethNumbers = false;
			Graphics graphics = Graphics.FromImage(this._graphicsForm.PictureBox2.Image);
			graphics.SmoothingMode = SmoothingMode.HighQuality;
			SolidBrush solidBrush = new SolidBrush(GraphicsHelper.MaskColor1);
			foreach (object current in this._teethCollection2)
			{
				DictionaryEntry dictionaryEntry = (DictionaryEntry)current;
				Tooth2 tooth = (Tooth2)dictionaryEntry.Value;
				if (this.IsMask2(tooth.ToothNumber))
				{
					solidBrush.Color = GraphicsHelper.MaskColor2;
				}
				else
				{
					solidBrush.Color = GraphicsHelper.MaskColor1;
				}
				Rectangle rectangle = tooth.ToothNumberDisplay.GetRectangle();
				// Growing the rectangle by one pixel on every side also covers the border line
				// that InsertTeethNumbers draws around the fill.
				rectangle.Inflate(1, 1);
				graphics.FillRectangle(solidBrush, rectangle);
				tooth.ToothNumberDisplay.SetSelected(false);
			}
			solidBrush.Dispose();
			graphics.Dispose();
			this._graphicsForm.PictureBox2.Invalidate(false);
		}

		/// <summary>
		/// Only hides the two perio boxes. Their bitmaps and the loaded _ds are kept.
		/// </summary>
		public void ErasePerio()
		{
			this._graphicsForm.PicPerioUP.Visible = false;
			this._graphicsForm.PicPerioDown.Visible = false;
		}

		public void HitTestPerio(int x, int y, bool isUp)
		{
		}

		/// <summary>
		/// Drops both saved and marked surfaces, and the next repaint of PictureBox1 draws none.
		/// </summary>
		public void ClearGraphics()
		{
			this._selectedMarkedCollection.Clear();
			this._selectedSurfaceCollection2.Clear();
			this._graphicsForm.PictureBox1.Invalidate();
		}

		/// <summary>
		/// Replaces PictureBox2's image with the plain mask resource for the current view, which
		/// also removes any labels drawn into the old bitmap.
		/// </summary>
		public void RemoveImplant()
		{
			this._graphicsForm.PictureBox2.Invalidate();
			if (this._graphicsViewStyle == GraphicsViewStyle.Show32)
			{
				this._graphicsForm.PictureBox2.Image = Resources.PermanentMask;
			}
			else
			{
				this._graphicsForm.PictureBox2.Image = Resources.MilkMask;
			}
			GraphicsHelper.MaskPictureBox.Invalidate();
		}

		/// <summary>
		/// Unlike ClearGraphics, this keeps _selectedSurfaceCollection2.
		/// </summary>
		public void ClearMarkedSurfaces()
		{
			this._selectedMarkedCollection.Clear();
			this._graphicsForm.PictureBox1.Invalidate();
		}

		public void cmdClear_Click(object sender, EventArgs e)
		{
			this._selectedMarkedCollection.Clear();
			this._selectedSurfaceCollection2.Clear();
			this._graphicsForm.PictureBox1.Invalidate();
		}

		/// <summary>
		/// Clicks are passed on only while the box is visible.
		/// </summary>
		private void PicPerioDown_MouseDown(object sender, MouseEventArgs e)
		{
			if (this.GraphicsForm.PicPerioDown.Visible)
			{
				this.HitTestPerio(e.X, e.Y, false);
			}
		}

		private void PicPerioUP_MouseDown(object sender, MouseEventArgs e)
		{
			if (this.GraphicsForm.PicPerioUP.Visible)
			{
				this.HitTestPerio(e.X, e.Y, true);
			}
		}

		/// <summary>
		/// Toggles the labels according to _hasTeethNumbers. Both called methods set the flag
		/// themselves as well.
		/// </summary>
		private void TeethNumbers_Click(object sender, EventArgs e)
		{
			if (this._hasTeethNumbers)
			{
				this.EraseTeethNumbers();
				this._hasTeethNumbers = false;
			}
			else
			{
				this.InsertTeethNumbers();
				this._hasTeethNumbers = true;
			}
		}

		/// <summary>
		/// Reacts only while _isMilkTeeth is true, and clears that flag before the calls below.
		/// </summary>
		private void Permanent_Click(object sender, EventArgs e)
		{
			if (this._isMilkTeeth)
			{
				this._isMilkTeeth = false;
				if (this._hasTeethNumbers)
				{
					this.InsertPermanentTeeth();
					this.InsertTeethNumbers();
				}
				else
				{
					this.InsertPermanentTeeth();
				}
			}
		}

		private void MelkeTannsett_Click(object sender, EventArgs e)
		{
			if (!this._isMilkTeeth)
			{
				if (this._hasTeethNumbers)
				{
					this.InsertMilkTeeth();
					this.InsertTeethNumbers();
				}
				else
				{
					this.InsertMilkTeeth();
				}
			}
		}

		private void Perio_Click(object sender, EventArgs e)
		{
			this.InsertPerio();
		}

		/// <summary>
		/// Switches to the 32-tooth view only when the milk set is showing: it loads the permanent
		/// mask bitmap, sets Show32 and repaints the surfaces. Any failure, such as a missing
		/// resource stream, is swallowed and leaves the view unchanged.
		/// </summary>
		public void InsertPermanentTeeth()
		{
			try
			{
				if (this._isMilkTeeth)
				{
					this._graphicsForm.PictureBox2.Image = Image.FromStream(this.GetPermanentBitmap("OPUS.UI.Components.PermanentMask.png"));
					this._isMilkTeeth = false;
					this._graphicsViewStyle = GraphicsViewStyle.Show32;
					this._graphicsForm.PictureBox1.Invalidate();
					// The old bitmap has been replaced, so labels drawn into it are gone and must
					// be drawn again.
					if (this._hasTeethNumbers)
					{
						this.InsertTeethNumbers();
					}
				}
			}
			catch
			{
			}
		}

		/// <summary>
		/// Marks the tooth's first start surface as a crown, using the same copy-and-clone steps as
		/// HitTest2. It raises no event and does not invalidate, so the mark appears on the next
		/// repaint.
		/// </summary>
		public void InsertMilkTooth(ref Tooth2 tooth)
		{
			StartCrownSurface startCrownSurface = new StartCrownSurface();
			ToothSurface toothSurface = tooth.StartSurfacesCollection[0];
			startCrownSurface.ToothNumber = toothSurface.ToothNumber;
			startCrownSurface.SurfaceGraphicsPath = (GraphicsPath)toothSurface.SurfaceGraphicsPath.Clone();
			startCrownSurface.SurfacePoint = toothSurface.SurfacePoint;
			startCrownSurface.SurfaceType = toothSurface.SurfaceType;
			startCrownSurface.CodeX = toothSurface.CodeX;
			this._selectedMarkedCollection.Add(startCrownSurface);
		}

		/// <summary>
		/// Switches to the milk view: it loads the milk bitmap, applies the MilkToothSurface paint
		/// style, sets Show28 and repaints the surfaces. If labels were on, they are drawn again
		/// into the new bitmap.
		/// </summary>
		public void InsertMilkTeeth()
		{
			this._graphicsForm.PictureBox2.Image = Image.FromStream(this.GetMilkBitmap());
			this._isMilkTeeth = true;
			this.SetPaintStyle2(typeof(MilkToothSurface));
			this._graphicsViewStyle = GraphicsViewStyle.Show28;
			this._graphicsForm.PictureBox1.Invalidate();
			if (this._hasTeethNumbers)
			{
				this.InsertTeethNumbers();
			}
		}

		/// <summary>
		/// Reads the tooth number and pocket value from the form's text boxes, and an empty box
		/// counts as 0. Non-numeric text or a value above 255 makes byte.Parse throw, which this
		/// handler does not catch.
		/// </summary>
		private void PerioValue_Click(object sender, EventArgs e)
		{
			byte toothNumber = 0;
			byte perioValue = 0;
			bool isBlodning = false;
			if (this._graphicsForm.ToothNumber.Text != string.Empty)
			{
				toothNumber = byte.Parse(this._graphicsForm.ToothNumber.Text);
			}
			if (this._graphicsForm.PerioInsertValue.Text != string.Empty)
			{
				perioValue = byte.Parse(this._graphicsForm.PerioInsertValue.Text);
			}
			// Nothing is drawn unless both values are non-zero, but the boxes are still cleared
			// below.
			if (toothNumber != 0 && perioValue != 0)
			{
				if (this._graphicsForm.Blodning.Checked)
				{
					isBlodning = true;
				}
				this.InsertPerioValue(toothNumber, perioValue, isBlodning);
			}
			this._graphicsForm.ToothNumber.Text = "";
			this._graphicsForm.PerioInsertValue.Text = "";
		}

		/// <summary>
		/// Loads the deepest pocket depth per tooth for the active customer and draws it into both
		/// perio bitmaps. It runs only while _ds is null, so once data is loaded, further calls
		/// return at once without drawing or showing the boxes.
		/// </summary>
		public void InsertPerio()
		{
			if (this._ds != null)
			{
				return;
			}
			// Indexed directly by tooth number, so 49 slots cover numbers up to 48. Teeth with no
			// row keep a depth of 0.
			int[] deepestPockets = new int[49];
			this._ds = OpusGlobal.Instance().DentalWebService.GetPeriodontalDeepestPocketByPatientID(OpusGlobal.Instance().ActiveCustomer.ActorID, 1);
			// Only the first Periodontal row is read, and its teeth come from the PeriodontalTooth
			// child relation.
			if (this._ds.Periodontal.Rows.Count != 0)
			{
				PeriodontalDeepestPocket.PeriodontalRow periodontalRow = (PeriodontalDeepestPocket.PeriodontalRow)this._ds.Periodontal.Rows[0];
				if (periodontalRow != null)
				{
					PeriodontalDeepestPocket.ToothRow[] childRows = (PeriodontalDeepestPocket.ToothRow[])periodontalRow.GetChildRows("PeriodontalTooth");
					for (int i = 0; i < childRows.Length; i++)
					{
						PeriodontalDeepestPocket.ToothRow toothRow = childRows[i];
						int toothNo = toothRow.ToothNo;
						short deep = toothRow.Deep;
						deepestPockets[toothNo] = deep;
					}
				}
			}
			Font font = new Font("Arial", 7f, FontStyle.Bold);
			Pen pen = new Pen(Brushes.Black, 1f);
			this._graphics = Graphics.FromImage(this._graphicsForm.PicPerioDown.Image);
			this._graphics.SmoothingMode = SmoothingMode.HighQuality;
			this._graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit;
			// Walks 48 down to 41 and 38 to 31 on the lower image, then 28 to 21 and 18 to 11 on
			// the upper one. Setting toothNumber to 39, 29 or 19 lets the decrement land on 38, 28 or 18.
			for (byte toothNumber = 48; toothNumber >= 11; toothNumber -= 1)
			{
				Tooth2 tooth = this._teethCollection2[toothNumber];
				Rectangle rectangle = tooth.PerioDisplayer.GetRectangle();
				// A tooth flagged HidePerio is drawn as 0, and the flag is reset, so it applies
				// only to this drawing.
				if (GraphicsHelper.TeethCollection[tooth.ToothNumber].HidePerio)
				{
					deepestPockets[tooth.ToothNumber] = 0;
				}
				GraphicsHelper.TeethCollection[tooth.ToothNumber].HidePerio = false;
				// A depth above 4 gets an IndianRed background. For example, 5 is red while 4
				// stays white.
				if (deepestPockets[tooth.ToothNumber] > 4)
				{
					this._graphics.FillEllipse(new SolidBrush(Color.IndianRed), rectangle);
				}
				else
				{
					this._graphics.FillEllipse(new SolidBrush(Color.White), rectangle);
				}
				this._graphics.DrawString(deepestPockets[tooth.ToothNumber].ToString(), font, Brushes.Black, rectangle.X + 3, rectangle.Y, StringFormat.GenericDefault);
				this._graphics.DrawEllipse(pen, rectangle);
				if (toothNumber == 41)
				{
					toothNumber = 39;
				}
				else
				{
					if (toothNumber == 31)
					{
						// The lower bitmap's drawing is flushed before _graphics is pointed at the
						// upper bitmap for teeth 28 down to 11.
						this._graphics.Flush();
						this._graphics = null;
						this._graphics = Graphics.FromImage(this._graphicsForm.PicPerioUP.Image);
						this._graphics.SmoothingMode = SmoothingMode.HighQuality;
						this._graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit;
						toothNumber = 29;
					}
					else
					{
						if (toothNumber == 21)
						{
							toothNumber = 19;
						}
					}
				}
			}
			// The boxes become visible only after both bitmaps are drawn, and the invalidations
			// then show the new content.
			this._graphicsForm.PicPerioDown.Visible = true;
			this._graphicsForm.PicPerioUP.Visible = true;
			this._graphics = null;
			this._graphicsForm.PicPerioUP.Invalidate();
			this._graphicsForm.PicPerioDown.Invalidate();
			font.Dispose();
			pen.Dispose();
		}
	}
}
