/*
 * Keeps a CheckBox placed beside another control, the DockingControl, and moves it whenever that
 * control moves or resizes. Assigning DockingControl unhooks the old control's LocationChanged and
 * Resize events, hooks the new control's events and positions the box at once; both events call
 * RePosition. While a docking control is set, Anchor stops reaching the base layout and instead
 * picks the side to sit on, so assign DockingControl before Anchor.
 */
namespace OPUS.UI.General {
	using System;
	using System.Windows.Forms;
	using System.Drawing;
	using System.ComponentModel;

	[ToolboxBitmap (typeof(CheckBox))]	
	public class OpusCheckBox : CheckBox {
		private Control _dockingControl;
		private Color _backColor = Color.Transparent;
		/// <summary>
		/// Side used while a docking control is set; it stays Left until Anchor is assigned.
		/// </summary>
		private AnchorStyles _anchorDockingControl = AnchorStyles.Left;	

		public OpusCheckBox() {
		}
		public override Color BackColor {
			get { return _backColor; }
			set { _backColor = value; }
			}
		[Description("Anchors the control to an other control,if this property is set Anchor decides on wich side to anchor the control")]
		[Category("Layout")]
		[DefaultValue("")]
		public Control DockingControl {
			get { return _dockingControl; }
			set {
				if (_dockingControl != null) {
					_dockingControl.LocationChanged -= new EventHandler(_dockingControl_LocationChanged);
					_dockingControl.Resize -= new EventHandler(_dockingControl_Resize);
					}
				_dockingControl = value;
				if (value != null) {
					_dockingControl.LocationChanged += new EventHandler(_dockingControl_LocationChanged);
					_dockingControl.Resize += new EventHandler(_dockingControl_Resize);
					this.RePosition();
					}
				}
		}

		private void _dockingControl_LocationChanged(object sender, EventArgs e){
			this.RePosition();
			}
		private void _dockingControl_Resize(object sender, EventArgs e){
			this.RePosition();
			}
		/// <summary>
		/// Right wins over Left, Top and Bottom when several flags are set, and with none of them
		/// nothing moves. Example: a docking control at Left 100, Top 50, Width 80, Height 30 and a
		/// 17 by 20 box gives Left 180 and Top 55 for Right, or Left 83 for Left.
		/// </summary>
		private void RePosition() {
			if ((this._anchorDockingControl & AnchorStyles.Right) == AnchorStyles.Right) {
				this.Left = _dockingControl.Left + _dockingControl.Width ;
				this.Top = _dockingControl.Top + (_dockingControl.Height-this.Height)/2;
				}
			else if ((this._anchorDockingControl & AnchorStyles.Left) == AnchorStyles.Left) {
				this.Left = _dockingControl.Left - this.Width;
				this.Top =  _dockingControl.Top + (_dockingControl.Height-this.Height)/2;
				}
			else if ((this._anchorDockingControl & AnchorStyles.Top) == AnchorStyles.Top) {
				this.Top = _dockingControl.Top - this.Height;
				this.Left =  _dockingControl.Left + (_dockingControl.Width-this.Width)/2;
				}
			else if ((this._anchorDockingControl & AnchorStyles.Bottom) == AnchorStyles.Bottom) {
				this.Top = _dockingControl.Top + _dockingControl.Height ;
				this.Left =  _dockingControl.Left + (_dockingControl.Width-this.Width)/2;
				}
			}
		public override AnchorStyles Anchor{
			get {
					if (_dockingControl !=null) return this._anchorDockingControl;
					else return base.Anchor;
				}
			set {
				if (_dockingControl != null) {
					this._anchorDockingControl = value;
					this.RePosition();
					}
				else {
					base.Anchor = value;
					}
				}
			}
		}
	}
