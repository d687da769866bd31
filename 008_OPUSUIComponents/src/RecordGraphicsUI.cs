/*
 * Links a RecordGraphics control's picture boxes and buttons to a dental chart model held as a
 * collection of teeth, a collection of marked surfaces and a collection of selected surfaces for
 * overlaying. MarkSurfaces and its range helpers copy matching start surfaces of teeth into the
 * marked collection. SetPaintStyle2 turns each marked surface into a new surface of a chosen type,
 * adds it to the selected collection, updates the tooth's flags and then empties the marked
 * collection. SetVisibility loads background and mask images from embedded resources, lays out the
 * form and redraws through Init2. Clicks on tooth numbers repaint the number boxes on
 * PictureBox2's image and raise selected or deselected events, and Dispose unhooks the control's
 * events and releases the teeth, the collections and the graphics handle.
 */
using System;
using System.Collections;
using System.IO;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;
using System.Drawing.Text;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
	public partial class RecordGraphicsUI : IDisposable
	{
		// entry level
		private RecordGraphics _graphicsForm;

		// a general member to hold all teeth
		private TeethCollection2 _teethCollection2;
		// selected surfaces collection for overlaying
		private SurfaceCollection2 _selectedSurfaceCollection2;
		// a general member holding marked surfaces
		private SurfaceCollection2 _selectedMarkedCollection;
		// graphics holder
		private Graphics _graphics;

		// show view style
		private GraphicsViewStyle _graphicsViewStyle = GraphicsViewStyle.Show28;
		
		private bool _hasTeethNumbers;
		private bool _isMilkTeeth = false;
		private bool _simpleMolars = false;

		// teeth number selection
		private int _selectedToothNumber = 0;
		/// <summary>
		/// Vertical offset that SetVisibility sets to 25 for CROWNS and ALL and to -85 for ROOTS;
		/// it is internal so code outside these methods can read it.
		/// </summary>
		internal int _extraHeight = 25;

		/// <summary>
		/// Records the last area passed to SetVisibility, even a value that matches none of its
		/// three branches.
		/// </summary>
		private RecordGraphicAreas _visibleAreas = RecordGraphicAreas.ALL;

		/// <summary>
		/// Dispose clears and disposes this; ResetPerio only drops the reference, so after
		/// ResetPerio, Dispose skips it.
		/// </summary>
		private OPUS.Data.Dental.PeriodontalDeepestPocket _ds;

		/// <summary>
		/// InitSurfaces keeps this equal to its eightMolarSurfaces argument, which is the opposite
		/// of _simpleMolars.
		/// </summary>
		private bool _splitOcclusal = true;

		// constructor
		public RecordGraphicsUI(GraphicsViewStyle graphicsviewstyle, RecordGraphics control)
		{
			// Both fields are stored before Init2 runs, so Init2 can rely on the style and the
			// control being set.
			_graphicsViewStyle = graphicsviewstyle;
			_graphicsForm = control;

			Init2(graphicsviewstyle);
		}

		#region IDisposable Members

		public void Dispose()
		{
			// The usual dispose pattern: managed cleanup runs through Dispose(true), and the
			// finalizer call is suppressed afterwards.
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		#endregion

		/// <summary>
		/// Nothing happens when disposing is false. Each unhook builds a new delegate, which still
		/// removes the handler because delegate removal matches on target and method.
		/// </summary>
		protected virtual void Dispose(bool disposing)
		{
			if(disposing)
			{
				// Each control is null-checked on its own, so a form with only some controls
				// created still unhooks the rest.
				if(_graphicsForm != null)
				{
					if(_graphicsForm.PictureBox1 != null)
					{
						_graphicsForm.PictureBox1.Paint -= new PaintEventHandler(PictureBox1_Paint2);
					}

					if(_graphicsForm.PictureBox2 != null)
					{
						_graphicsForm.PictureBox2.MouseDown -= new MouseEventHandler(PictureBox1_MouseDown);
						_graphicsForm.PictureBox2.Paint -= new PaintEventHandler(PictureBox2_Paint);
					}

					if(_graphicsForm.PerioValue != null)
					{
						_graphicsForm.PerioValue.Click -= new EventHandler(PerioValue_Click);
					}

					if(_graphicsForm.Perio != null)
					{
						_graphicsForm.Perio.Click -= new EventHandler(Perio_Click);
					}

					if(_graphicsForm.TeethNumbers != null)
					{
						_graphicsForm.TeethNumbers.Click -= new EventHandler(TeethNumbers_Click);
					}

					if(_graphicsForm.CmdClear != null)
					{
						_graphicsForm.CmdClear.Click -= new EventHandler(cmdClear_Click);
					}

					if(_graphicsForm.Permanent != null)
					{
						_graphicsForm.Permanent.Click -= new EventHandler(Permanent_Click);
					}

					if(_graphicsForm.PicPerioDown != null)
					{
						_graphicsForm.PicPerioDown.MouseDown -= new MouseEventHandler(PicPerioDown_MouseDown);
					}

					if(_graphicsForm.PicPerioUP != null)
					{
						_graphicsForm.PicPerioUP.MouseDown -= new MouseEventHandler(PicPerioUP_MouseDown);
					}

					if(_graphicsForm.MelkeTannsett != null)
					{
						_graphicsForm.MelkeTannsett.Click -= new EventHandler(MelkeTannsett_Click);
					}

					// Dropping the form also makes the GraphicsForm property return null from here
					// on.
					_graphicsForm = null;
				}

				// take out everything else
				if(_teethCollection2 != null)
				{
					// Each tooth is disposed before the collection is cleared. Every entry's Value
					// must be a Tooth2, or the cast throws and cleanup stops.
					foreach(DictionaryEntry de in _teethCollection2)
					{
						// get tooth
						Tooth2 t =	(Tooth2)de.Value;
						t.Dispose();
					}
					// now take them out
					this._teethCollection2.Clear();
					_teethCollection2 = null;
				}

				if(_selectedSurfaceCollection2 != null)
				{
					foreach(object o in _selectedSurfaceCollection2)
					{
						ToothSurface toothSurface = (ToothSurface) o;
					}
					// now take them out
					this._selectedSurfaceCollection2.Clear();
					_selectedSurfaceCollection2 = null;
				}

				if(_selectedMarkedCollection != null)
				{
					foreach(object o in _selectedMarkedCollection)
					{
						ToothSurface toothSurface = (ToothSurface) o;
					}
					// now take them out
					_selectedMarkedCollection.Clear();
					_selectedMarkedCollection = null;
				}

				// Only the handle still held here is disposed.
				if(_graphics != null)
				{
					_graphics.Dispose();
					_graphics = null;
				}

				// The perio data is cleared before it is disposed and released.
				if(_ds != null)
				{
					_ds.Clear();
					_ds.Dispose();
					_ds = null;
				}
			}
		}

		/// <summary>
		/// Drops the perio reference without clearing or disposing it.
		/// </summary>
		internal void ResetPerio()
		{
			_ds = null;
		}

		// the parameter eight surfaces decides
		// whether molars are displayed with 8 surfaces or not
		public void InitSurfaces(bool eightMolarSurfaces)
		{
			// Acts only when the current molar mode disagrees with the request. Example: with
			// _simpleMolars false and eightMolarSurfaces false, the test is true, so _simpleMolars
			// becomes true, _splitOcclusal false and the teeth are rebuilt; a call with true
			// leaves everything as it is.
			if(_simpleMolars == eightMolarSurfaces)
			{
				this._simpleMolars = !eightMolarSurfaces;
				this._splitOcclusal = eightMolarSurfaces;
				this.Init2(_graphicsViewStyle);
			}
		}

		/// <summary>
		/// Rebuilds the teeth with the stored view style without changing any molar setting.
		/// </summary>
		public void ForceRefresh()
		{
			this.Init2(_graphicsViewStyle);
		}

		#region public properties

		// some public properties that expose the members
		public GraphicsViewStyle ViewStyle
		{
			// The setter only stores the style; ForceRefresh and InitSurfaces pass it to Init2
			// later.
			get{return _graphicsViewStyle;}
			set{_graphicsViewStyle = value;}
		}

		public RecordGraphics GraphicsForm
		{
			get{return _graphicsForm;}
			set{_graphicsForm = value;}
		}

		public TeethCollection2 teethCollection
		{
			get{return _teethCollection2;}
			set{_teethCollection2 = value;}
		}

		public SurfaceCollection2 MarkedCollection
		{
			get{return _selectedMarkedCollection;}
			set{_selectedMarkedCollection = value;}
		}

		public bool HasTeethNumbers
		{
			get{return _hasTeethNumbers;}
			set{_hasTeethNumbers = value;}
		}

		/// <summary>
		/// Unlike InitSurfaces, setting this neither updates _splitOcclusal nor rebuilds the teeth.
		/// </summary>
		public bool SimpleMolars
		{
			get{return _simpleMolars;}
			set{_simpleMolars = value;}
		}


		#endregion
		
		/// <summary>
		/// maps a paintstyle to the equivalent enum that constructs the instance of the surface class 
		/// </summary>
		/// <param name="style"></param>
		/// <returns></returns>
		public Type MapPaintStyleToSurfaceType(PaintStyle style, int xCode)
		{
			// Amalgam and AmalgamT share one type. Caries picks its type by xCode: 1 to 5 share
			// CariesCodeX1To5Surface, and 0, 6 and 7 have their own types. Any other style falls
			// to plain ToothSurface.
			switch(style)
			{
				case PaintStyle.oKodeAmalgamT:
					return typeof(AmalgamSurface);
				case PaintStyle.oKodeAmalgam:
					return typeof(AmalgamSurface);
				case PaintStyle.oKodeOvertallig:
					return typeof(OverNumberedSurface);
				case PaintStyle.oKodeKaries:
					switch(xCode)
					{
						case 1:
						case 2:
						case 3:
						case 4:
						case 5:
							return typeof(CariesCodeX1To5Surface);
						case 0:
							return typeof(CariesCodeX0Surface);
						case 6:
							return typeof(CariesCodeX6Surface);
						case 7:
							return typeof(CariesCodeX7Surface);
					}

					break;
				default:
					return typeof(ToothSurface);
			}

			// Reached only for caries with an xCode outside 0 to 7, for example 9, so that case
			// returns null.
			return null;
		}

		public void SetPaintStyle2(PaintStyle style, int xCode)
		{
			Type t = MapPaintStyleToSurfaceType(style, xCode);
			// The cast to byte is unchecked, so an xCode of 300 becomes 44. codeY is always 0 from
			// this overload.
			this.SetPaintStyle2(t, (byte) xCode, 0);
		}

		public void SetPaintStyle2(PaintStyle style)
		{
			// xCode 0 is used for the mapping, so caries maps to CariesCodeX0Surface. The
			// one-argument overload keeps each source surface's CodeX instead of setting new
			// codes.
			Type t = MapPaintStyleToSurfaceType(style, 0);

			this.SetPaintStyle2(t);
		}

		public void SetPaintStyle2(Type type)
		{
			// The count is read once before the loop, and the loop only reads from the marked
			// collection. IsSubclassOf is strict, so a marked surface is converted only when the
			// target type derives from its runtime type. A marked StartCrownSurface with the
			// target StartCrownSurface itself is skipped, and unmatched marks are lost when the
			// collection is cleared at the end.
			int count = _selectedMarkedCollection.Count;
			
			// loop on each element
			for(int i = 0; i < count; i++)
			{
				// get surface
				ToothSurface ts = _selectedMarkedCollection[i];
				
				// if type is subtype of surface
				if(type.IsSubclassOf(ts.GetType()))
				{
					// create instance
					ToothSurface xs = (ToothSurface)
						System.Reflection.Assembly.GetExecutingAssembly().CreateInstance(type.FullName);

					// is it a root?
					if(xs is RootSurface)
					{
						// cast as root
						StartRootSurface ss = (StartRootSurface)xs;
                        
						// cast ts as start root
						StartRootSurface tts = (StartRootSurface)ts;

						// When the new instance is a RootSurface, both it and the source are cast
						// to StartRootSurface, so root targets must derive from StartRootSurface.
						// Only this branch copies ShortRootPath and OCode.
						ss.ShortRootPath = tts.ShortRootPath;
						ss.SurfaceGraphicsPath = (GraphicsPath)tts.SurfaceGraphicsPath.Clone();
						ss.SurfacePoint = tts.SurfacePoint;
						ss.ToothNumber = tts.ToothNumber;
						ss.SurfaceType = tts.SurfaceType;
						ss.OCode = tts.OCode;
						ss.CodeX = tts.CodeX;

						// add new
						_selectedSurfaceCollection2.Add(ss);

					}
					else
					{
						// assign path etc
						xs.SurfaceGraphicsPath = (GraphicsPath)ts.SurfaceGraphicsPath.Clone();
						// The path was cloned above so the new surface owns its own GraphicsPath.
						// CodeX is carried over from the marked surface.
						xs.SurfacePoint = ts.SurfacePoint;
						xs.SurfaceType = ts.SurfaceType;
						xs.ToothNumber = ts.ToothNumber;
						xs.CodeX = ts.CodeX;

						// add new
						_selectedSurfaceCollection2.Add(xs);
					}
				}
			}
			// Emptying the marked set ends this action, so the next marking starts from nothing.
			_selectedMarkedCollection.Clear();
		}

		public void SetPaintStyle2(Type type, byte codeX, byte codeY)
		{
			// Same conversion as the one-argument overload, but CodeX and CodeY come from the
			// arguments, and tooth state flags change according to the new surface type.
			int count = _selectedMarkedCollection.Count;
			
			// loop on each element
			for(int i = 0; i < count; i++)
			{
				// get surface
				ToothSurface ts = _selectedMarkedCollection[i];
				
				// if type is subtype of surface
				if(type.IsSubclassOf(ts.GetType()))
				{
					// create instance
					ToothSurface xs = (ToothSurface)
						System.Reflection.Assembly.GetExecutingAssembly().CreateInstance(type.FullName);

					// HidePerio is reset first, so any new surface type other than EXCodeX3Surface
					// and EXCodeX0Surface shows the tooth's perio again.
					GraphicsHelper.TeethCollection[ts.ToothNumber].HidePerio = false;
            
					if(xs is EXCodeX3Surface)			
					{
						GraphicsHelper.TeethCollection[ts.ToothNumber].HidePerio = true;
					}
					if(xs is EXCodeX0Surface)			
					{
						GraphicsHelper.TeethCollection[ts.ToothNumber].HidePerio = true;
					}

					// A prosthesis removes the milk-tooth marking through GraphicsHelper and makes
					// the tooth permanent and active in GraphicsHelper's tooth collection.
					if(xs is ProsthesisSurface)			
					{
						// remove milk tooth from markings if needed
						GraphicsHelper.RemoveMilkTooth(ts);
						GraphicsHelper.TeethCollection[ts.ToothNumber].IsMilkTooth = false;
						GraphicsHelper.TeethCollection[ts.ToothNumber].IsInactive  = false;
					}

					// Only one branch of this chain runs, and it updates this instance's
					// teethCollection. An EXCodeX3Surface therefore both hides perio above and
					// counts as missing or extracted below.
					if(xs is MilkToothSurface)
					{
						// adjust collection
						teethCollection[ts.ToothNumber].IsMilkTooth = true;
						teethCollection[ts.ToothNumber].IsInactive  = false;
					}
					else if(xs is PermanentToothSurface)
					{
						// adjust collection
						teethCollection[ts.ToothNumber].IsMilkTooth = false;
						teethCollection[ts.ToothNumber].IsInactive  = false;
					}
					else if(xs is InactiveToothSurface)
					{
						// Only IsInactive is set; IsMilkTooth keeps its value.
						teethCollection[ts.ToothNumber].IsInactive = true;
					}
					else if(xs is MissingSurfaceCodeX0 || xs is EXCodeX3Surface)
					{
						// special handling, need to track internally
						GraphicsHelper.ToothIsMissingOrExtracted[ts.ToothNumber] = true;
						// The missing flag is kept in GraphicsHelper's table and on the tooth.
						// Nothing in these methods sets either one back to false.
						teethCollection[ts.ToothNumber].IsMissingOrExt = true;
					}

					// is it a root?
					if(xs is RootSurface)
					{
						// cast as root
						StartRootSurface ss = (StartRootSurface)xs;
                        
						// cast ts as start root
						StartRootSurface tts = (StartRootSurface)ts;

						ss.ShortRootPath = tts.ShortRootPath;
						ss.SurfaceGraphicsPath = (GraphicsPath)tts.SurfaceGraphicsPath.Clone();
						ss.SurfacePoint = tts.SurfacePoint;
						ss.ToothNumber = tts.ToothNumber;
						ss.SurfaceType = tts.SurfaceType;
						ss.OCode = tts.OCode;
						// In this branch the codes come from the arguments and are not copied from
						// the source root.
						ss.CodeX = codeX;
						ss.CodeY = codeY;

						// add new
						_selectedSurfaceCollection2.Add(ss);

					}
					else
					{
						// assign path etc
						xs.SurfaceGraphicsPath = (GraphicsPath)ts.SurfaceGraphicsPath.Clone();
						xs.SurfacePoint = ts.SurfacePoint;
						xs.SurfaceType = ts.SurfaceType;
						xs.ToothNumber = ts.ToothNumber;
						xs.CodeX = codeX;
						xs.CodeY = codeY;

						// add new
						_selectedSurfaceCollection2.Add(xs);
					}
				}
			}
			// Cleared in this overload as well, including marks whose type did not match.
			_selectedMarkedCollection.Clear();
		}

		/// <summary>
		/// marks surfaces for 20 teeth, i.e. removes 8 molare
		/// </summary>
		public void MarkSurfaces20()
		{
			// Surface mask 24 is bits 8 and 16 together. Positions 1 to 5 in each of the four
			// quadrants give 20 teeth.
			for(int i = 11; i < 16; i++) this.MarkSurfaces(i, 24);
			for(int i = 21; i < 26; i++) this.MarkSurfaces(i, 24);
			for(int i = 31; i < 36; i++) this.MarkSurfaces(i, 24);
			for(int i = 41; i < 46; i++) this.MarkSurfaces(i, 24);
		}

		/// <summary>
		/// marks surfaces for 28 teeth (no 8 molares)
		/// </summary>
		public void MarkSurfaces28()
		{
			// Positions 1 to 7 per quadrant give 28 teeth; position 8 is left out.
			for(int i = 11; i < 18; i++) this.MarkSurfaces(i, 24);
			for(int i = 21; i < 28; i++) this.MarkSurfaces(i, 24);
			for(int i = 31; i < 38; i++) this.MarkSurfaces(i, 24);
			for(int i = 41; i < 48; i++) this.MarkSurfaces(i, 24);
		}

		/// <summary>
		/// marks uppper teeth surfaces
		/// </summary>
		public void MarkSurfacesUpper()
		{
			// Quadrants 1 and 2, positions 1 to 8, give 16 teeth.
			for(int i = 11; i < 19; i++) this.MarkSurfaces(i, 24);
			for(int i = 21; i < 29; i++) this.MarkSurfaces(i, 24);
		}

		/// <summary>
		/// marks lower teeth surfaces
		/// </summary>
		public void MarkSurfacesLower()
		{
			// Quadrants 3 and 4, positions 1 to 8, give 16 teeth.
			for(int i = 31; i < 39; i++) this.MarkSurfaces(i, 24);
			for(int i = 41; i < 49; i++) this.MarkSurfaces(i, 24);
		}

        
		/// <summary>
		/// Appends copies of the tooth's start surfaces to MarkedCollection. Nothing checks for
		/// earlier marks, so marking the same tooth twice adds duplicates. Both catch blocks
		/// swallow every exception, so a missing tooth marks nothing, and an error partway keeps
		/// the surfaces already added.
		/// </summary>
		public void MarkSurfaces(int toothNumber, int surfaceNumber)
		{
			try
			{
				Tooth2 tooth = _teethCollection2[toothNumber];
            
				// A negative surfaceNumber marks nothing, and so does 0, because no bit can match.
				if(surfaceNumber >= 0)
				{
					// holds marked surface
					ToothSurface surface = null;

					// loop over all teeth
					if(tooth != null && tooth.ToothNumber == toothNumber)
					{
						try
						{
							foreach(ToothSurface ts in tooth.StartSurfacesCollection)
							{
								// A surface is marked when its SurfaceType shares any bit with the
								// mask. Example: 24 & 8 = 8, so it is marked; 24 & 4 = 0, so it is
								// skipped.
								if((surfaceNumber & (int) ts.SurfaceType) != 0)
								{
									// assign
									if(ts is StartRootSurface)
									{
										surface = ts;
										// A root is copied as a new StartRootSurface together with
										// its short root path. OCode is not copied in this branch.
										StartRootSurface r = new StartRootSurface();
										StartRootSurface sr = (StartRootSurface)surface;
										r.ToothNumber = (byte)toothNumber;
										r.SurfaceGraphicsPath = (GraphicsPath)surface.SurfaceGraphicsPath.Clone();
										r.SurfacePoint = surface.SurfacePoint;
										r.ShortRootPath = sr.ShortRootPath;
										r.SurfaceType = surface.SurfaceType;
										r.CodeX = surface.CodeX;
										this.MarkedCollection.Add(r);

									}
									else if(ts is TriangleSurface)
									{
										surface = ts;
										// Triangle surfaces are copied as StartTriangleSurface and
										// keep OCode and CodeX.
										StartTriangleSurface ss = new StartTriangleSurface();
										StartTriangleSurface sts = (StartTriangleSurface)surface;
										ss.ToothNumber = (byte)toothNumber;
										ss.SurfaceGraphicsPath = (GraphicsPath)surface.SurfaceGraphicsPath.Clone();
										ss.SurfacePoint = surface.SurfacePoint;
										ss.SurfaceType = surface.SurfaceType;
										ss.OCode = sts.OCode;
										ss.CodeX = sts.CodeX;
										this.MarkedCollection.Add(ss);
									}
									else
									{
										surface = ts;
										// Every other surface becomes a StartCrownSurface; OCode
										// is not carried over.
										StartCrownSurface ss = new StartCrownSurface();
										ss.ToothNumber = (byte)toothNumber;
										ss.SurfaceGraphicsPath = (GraphicsPath)surface.SurfaceGraphicsPath.Clone();
										ss.SurfacePoint = surface.SurfacePoint;
										ss.SurfaceType = surface.SurfaceType;
										ss.CodeX = surface.CodeX;
										this.MarkedCollection.Add(ss);
									}
								}
							}

						}
						catch
						{
							// ignore errors since some tooths are missing
						}
					}
				}
			}
			catch
			{
				// ignore errors, missing teeth
			}
		}

		/// <summary>
		/// retrieves stream for implant image
		/// </summary>
		/// <returns></returns>
		private Stream GetImplant()
		{
			// GetManifestResourceStream returns null when no resource has this name.
			return this.GetType().Assembly.GetManifestResourceStream(
				"OPUS.UI.Components.Implant.png");
		}

		/// <summary>
		/// retrieves stream for png image file
		/// </summary>
		/// <returns></returns>
		private Stream GetImageStream(string filename)
		{
			// The caller passes the full resource name, and a name that does not exist gives null.
			return this.GetType().Assembly.GetManifestResourceStream(
				filename);
		}

		/// <summary>
		/// retrieves stream for png image file
		/// </summary>
		/// <returns></returns>
		private Stream GetBackGround(string filename)
		{
			// Used by SetVisibility for both background and mask images.
			return this.GetType().Assembly.GetManifestResourceStream(
				filename);
		}
		/// <summary>
		/// retrieves stream for png image file
		/// </summary>
		/// <returns></returns>
		private Stream GetPermanentBitmap(string filename)
		{
			return this.GetType().Assembly.GetManifestResourceStream(filename);
		}

		/// <summary>
		/// retrieves stream for png image file
		/// </summary>
		/// <returns></returns>
		private Stream GetMilkBitmap()
		{
			return this.GetType().Assembly.GetManifestResourceStream(
				"OPUS.UI.Components.MilkMask.png");
        }
		
		public void SetTeethColor(Color color)
		{
			// Covers the whole of PictureBox1's image with one colour. Nothing here invalidates
			// the box; RePaint does that.
			SolidBrush br = new SolidBrush(color);
			Graphics g = Graphics.FromImage(_graphicsForm.PictureBox1.Image);
			g.FillRectangle(br, 0, 0, _graphicsForm.PictureBox1.Image.Width, _graphicsForm.PictureBox1.Image.Height);
			g.Dispose();
		}

		public void SetVisibility(RecordGraphicAreas areas)
		{
			// The three areas differ in which images are loaded, where PicPerioDown sits, the form
			// size and _extraHeight. Each one rebuilds with Show32 whatever the stored view style
			// is, and any other value only updates _visibleAreas.
			_visibleAreas = areas;

			if(areas == RecordGraphicAreas.CROWNS)
			{
				// set visibility
				GraphicsForm.PicPerioDown.Visible = false;
				GraphicsForm.PicPerioUP.Visible = false;

				// set background
				GraphicsForm.PictureBox1.Image = Image.FromStream(
					GetBackGround("OPUS.UI.Components.Background.png"));
				
				// set locations
				GraphicsForm.PictureBox1.Location = new Point(0,10);

				// permanent mask
				GraphicsForm.PictureBox2.Image = Image.FromStream(
					GetBackGround("OPUS.UI.Components.PermanentMask.png"));

				// set locations
				GraphicsForm.PictureBox1.Location = new Point(GraphicsForm.PictureBox1.Location.X, GraphicsForm.PictureBox1.Location.Y -114);

				// set size
				GraphicsForm.Size = new Size(GraphicsForm.Size.Width, 154);
				// PictureBox1 is placed at (0,10) and then moved up by 114, ending at (0,-104),
				// inside a form 154 high.
				this._extraHeight = 25;

				// redraw
				this.Init2(GraphicsViewStyle.Show32);
				this.InsertTeethNumbers();
			}
			else if(areas == RecordGraphicAreas.ROOTS)
			{
				// set visibility
				GraphicsForm.PicPerioUP.Visible = true;
                GraphicsForm.PicPerioDown.Visible = true;
				// ROOTS places the lower perio box at y 250 in a 688 by 278 form and, unlike the
				// other two areas, does not insert tooth numbers.
				GraphicsForm.PicPerioDown.Location = new Point(0, 250);
                
				// set background
				GraphicsForm.PictureBox1.Image = Image.FromStream(
					GetBackGround("OPUS.UI.Components.BackgroundRoots.png"));
				
				// permanent mask
				GraphicsForm.PictureBox2.Image = Image.FromStream(
					GetBackGround("OPUS.UI.Components.PermanentMaskRoots.png"));

				// set locations
				GraphicsForm.PictureBox1.Location = new Point(0,10);

				GraphicsForm.Size = new Size(688, 278);
				this._extraHeight = -85;

				// force redraw
				this.Init2(GraphicsViewStyle.Show32);
			}
			else if(areas == RecordGraphicAreas.ALL)
			{
				// set background
				GraphicsForm.PictureBox1.Image = Image.FromStream(
					GetBackGround("OPUS.UI.Components.Background.png"));
				
				// set visibility
				GraphicsForm.PicPerioDown.Visible = true;
				// ALL places the lower perio box at y 360 in a 688 by 388 form.
				GraphicsForm.PicPerioDown.Location = new Point(0, 360);
				GraphicsForm.PicPerioUP.Visible = true;

				// set locations
				GraphicsForm.PictureBox1.Location = new Point(0,10);
				GraphicsForm.PictureBox2.Image = Image.FromStream(
					GetBackGround("OPUS.UI.Components.PermanentMask.png"));

				// set size
				GraphicsForm.Size = new Size(688, 388);
				this._extraHeight = 25;

				// force redraw
				this.Init2(GraphicsViewStyle.Show32);
				this.InsertTeethNumbers();
			}
		}


		/// <summary>
		/// True only for positions 4 and 5 in any quadrant, for example 14, 25, 34 or 45. These
		/// number boxes use MaskColor2, and all others use MaskColor1.
		/// </summary>
		public bool IsMask2(byte toothNumber)
		{
			bool rValue = false;

			if(toothNumber == 15 || toothNumber == 14 || toothNumber == 25 || toothNumber == 24 ||
				toothNumber == 35 || toothNumber == 34 || toothNumber == 45 || toothNumber == 44)
			{
				rValue = true;
			}

			return rValue;
		}

		public bool IsMilkTeeth
		{
			get{ return this._isMilkTeeth; }
		}

		public void RePaint()
		{
			// Only PictureBox1 is invalidated; the tooth-number routines invalidate PictureBox2
			// themselves.
			_graphicsForm.PictureBox1.Invalidate();
		}

		/// <summary>
		/// clears the block on the selected tooth number
		/// </summary>
		private void ClearToothNumberFilters()
		{
			// Repaints the currently selected tooth number's box in its unselected look, but only
			// if that box is marked selected. _selectedToothNumber is left unchanged here.
			Font font = new Font("Arial", 9, FontStyle.Bold);
			SolidBrush brush;
			Pen pen = new Pen(Brushes.Black, 1);
			StringFormat sFormat = new StringFormat();
			sFormat.FormatFlags = StringFormatFlags.NoWrap;
			byte toothId = 0;

			// graphics handle
			_graphics = Graphics.FromImage(GraphicsForm.PictureBox2.Image);

			// avoid artifacts
			_graphics.SmoothingMode = SmoothingMode.HighQuality;
			_graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit;

			// get selected tooth number
			Tooth2 t = _teethCollection2[_selectedToothNumber];

			// then get tooth number
			ToothNumbersDisplay d = t.ToothNumberDisplay;

			// get rectangle
			Rectangle rect = d.GetRectangle();

			// get tooth id
			toothId = t.ToothNumber;

			// is selected?
			if(d.GetSelected())
			{
				// Unselected look: mask colour fill, black frame, a white overlay at alpha 80 to
				// lighten it, then the number. This routine always draws the permanent number
				// t.ToothNumber.
				if(this.IsMask2(toothId))
				{
					brush = new SolidBrush(GraphicsHelper.MaskColor2);
				}
				else
				{
					brush = new SolidBrush(GraphicsHelper.MaskColor1);
				}

				// draw color
				_graphics.FillRectangle(brush, rect);

				// draw frame
				_graphics.DrawRectangle(pen, rect);

				// overlay for good looking
				brush.Color = Color.FromArgb(80, 255, 255, 255);
				_graphics.FillRectangle(brush, rect);

				// draw number
				_graphics.DrawString(toothId.ToString(), font, Brushes.Black, rect.Location, sFormat);

				// indicate the case
				d.SetSelected( false );

				// dispose
				brush.Dispose();
			}


			// flush, give it back
			_graphics = null;

            // Passing false repaints the box from the updated image without invalidating any child
            // controls.
            GraphicsForm.PictureBox2.Invalidate(false);
			sFormat.Dispose();
		}

		/// <summary>
		/// handles click events on teeth numbers to be deleted
		/// </summary>
		/// <param name="x"></param>
		/// <param name="y"></param>
		private void HandleTeethNumbersClick(int x, int y)
		{
			// Hit-tests the click against every tooth's number box, then toggles that box between
			// red selected and plain unselected. It also unselects any earlier selection, so at
			// most one number is selected at a time.
			Font font = new Font("Arial", 9, FontStyle.Bold);
			SolidBrush brush;
			Pen pen = new Pen(Brushes.Black, 1);
			StringFormat sFormat = new StringFormat();
			sFormat.FormatFlags = StringFormatFlags.NoWrap;
			byte toothId = 0;

			// do a roundtrip on teeth in collection
			foreach(DictionaryEntry de in _teethCollection2)
			{
				// get tooth
				Tooth2 t =	_teethCollection2[(int)de.Key];

				// then get tooth number
				ToothNumbersDisplay d = t.ToothNumberDisplay;

				// get rectangle
				Rectangle rect = d.GetRectangle();

				// get tooth id
				toothId = t.ToothNumber;

				// is the current click within rectangle?
				if(d.GetRectangle().Contains(x, y))
				{
					// 28 teeth, milk teeth given, punt it!
					if(this._graphicsViewStyle == GraphicsViewStyle.Show28 && t.MilkToothNumber == 0)
					{
						// In Show28 view, a click on a tooth whose MilkToothNumber is 0 returns at
						// once and skips every remaining tooth.
						return;
					}

					// graphics handle
					_graphics = Graphics.FromImage(GraphicsForm.PictureBox2.Image);

					// avoid artifacts
					_graphics.SmoothingMode = SmoothingMode.HighQuality;
					_graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit;

					// is selected?
					if(!d.GetSelected())
					{
						// remove old filter
						if(_selectedToothNumber != 0)
						{
							// The previous box is restored with its permanent number, even if that
							// tooth is shown as a milk tooth.
							ToothNumbersDisplay d2 = _teethCollection2[_selectedToothNumber].ToothNumberDisplay;
							Rectangle rect2 = d2.GetRectangle();
							SolidBrush b2;

							if(IsMask2((byte)_selectedToothNumber))
							{
								b2 = new SolidBrush(GraphicsHelper.MaskColor2);
							}
							else
							{
								b2 = new SolidBrush(GraphicsHelper.MaskColor1);
							}

							// draw color
							_graphics.FillRectangle(b2, rect2);

							// draw frame
							_graphics.DrawRectangle(pen, rect2);

							// overlay for good looking
							b2.Color = Color.FromArgb(80, 255, 255, 255);
							_graphics.FillRectangle(b2, rect2);

							// draw number
							_graphics.DrawString(_selectedToothNumber.ToString(), font, Brushes.Black, rect2.Location, sFormat);

							// indicate the case
							d2.SetSelected( false );
						}

						// Selected look is a red fill at alpha 150 with no frame. A milk tooth
						// shows its milk number instead.
						brush = new SolidBrush(Color.FromArgb(150, 255, 0,0));
						
						// draw color
						_graphics.FillRectangle(brush, rect);

						// draw number
						if(t.IsMilkTooth)
							_graphics.DrawString(t.MilkToothNumber.ToString(), font, Brushes.Black, rect.Location, sFormat);
						else
							_graphics.DrawString(toothId.ToString(), font, Brushes.Black, rect.Location, sFormat);

						// indicate the case
						d.SetSelected( true );
						// The event and the stored selection both use the permanent number, even
						// when the milk number was drawn.
						this._selectedToothNumber = toothId;

						// fire event
						GraphicsForm.FireToothNumberSelected( toothId );
					}
					else
					{
						if(this.IsMask2(toothId))
						{
							brush = new SolidBrush(GraphicsHelper.MaskColor2);
						}
						else
						{
							brush = new SolidBrush(GraphicsHelper.MaskColor1);
						}

						// draw color
						_graphics.FillRectangle(brush, rect);

						// draw frame
						_graphics.DrawRectangle(pen, rect);

						// overlay for good looking
						brush.Color = Color.FromArgb(80, 255, 255, 255);
						_graphics.FillRectangle(brush, rect);

						// draw number
						if(t.IsMilkTooth)
							_graphics.DrawString(t.MilkToothNumber.ToString(), font, Brushes.Black, rect.Location, sFormat);
						else
							_graphics.DrawString(toothId.ToString(), font, Brushes.Black, rect.Location, sFormat);

						// indicate the case
						d.SetSelected( false );
						// Zero marks that no tooth number is selected, which also skips the
						// restore step on the next click.
						this._selectedToothNumber = 0;
						
						// fire event
						GraphicsForm.FireToothNumberDeselected( toothId );
					}

					// flush, give it back
					_graphics = null;
					brush.Dispose();

					// Invalidated once for each box hit, so the new pixels on PictureBox2's image
					// appear.
					GraphicsForm.PictureBox2.Invalidate(false);
				}
			}

			// Disposed once after the loop. The early return for Show28 leaves the method before
			// this line.
			sFormat.Dispose();
		}
	}
}
