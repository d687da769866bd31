using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
	/// <summary>
	/// Button of the OPUS screens. It can sit beside a docking control (as OpusCheckBox does),
	/// keeps its Enabled state while Locked, and stays disabled while the user has no access
	/// (HasAccess, set by PermissionProvider).
	/// </summary>
	[ToolboxBitmap(typeof(Button))]
	public class OpusButton : Button {

		/// <summary>
		/// How the image and the text share the button face.
		/// </summary>
		public enum ImageTextAlignStyles {
			Center,
			Far,
			ImageBeforeText,
			ImageLeft,
			ImageLeftText,
			ImageOnly,
			ImageText,
			LeftTextAlign,
			MiddleCenter,
			MiddleLeft,
			MiddleRight,
			Right,
			// 007's FaktHist print button puts its image behind the text (the Overlay of the setter's default).
			Behind
		}

		private Control _dockingControl;
		private AnchorStyles _anchorDockingControl = AnchorStyles.Left;
		private bool _hasAccess = true;
		private bool _locked;
		private ImageTextAlignStyles _imageTextAlign = ImageTextAlignStyles.Center;
		private System.Collections.Generic.Stack<bool> _paintSuspended = new System.Collections.Generic.Stack<bool>();

		public OpusButton() {
		}

		/// <summary>
		/// False when the user lacks the permission for this button: it is then disabled and
		/// cannot be enabled until access is given back.
		/// </summary>
		[Browsable(false), DefaultValue(true)]
		public bool HasAccess {
			get { return _hasAccess; }
			set {
				_hasAccess = value;
				if (!value)
					base.Enabled = false;
			}
		}

		/// <summary>
		/// While true, Enabled keeps the value it had when the button was locked.
		/// </summary>
		[DefaultValue(false)]
		public bool Locked {
			get { return _locked; }
			set { _locked = value; }
		}

		/// <summary>
		/// Enabled can only become true while the user has access, and does not change while locked.
		/// </summary>
		public new bool Enabled {
			get { return base.Enabled; }
			set {
				if (_locked)
					return;
				base.Enabled = value && _hasAccess;
			}
		}

		[Category("Appearance"), DefaultValue(ImageTextAlignStyles.Center)]
		public ImageTextAlignStyles ImageTextAlign {
			get { return _imageTextAlign; }
			set {
				_imageTextAlign = value;
				switch (value) {
					case ImageTextAlignStyles.ImageBeforeText:
					case ImageTextAlignStyles.ImageLeft:
					case ImageTextAlignStyles.ImageLeftText:
					case ImageTextAlignStyles.ImageText:
					case ImageTextAlignStyles.MiddleLeft:
					case ImageTextAlignStyles.LeftTextAlign:
						TextImageRelation = TextImageRelation.ImageBeforeText;
						break;
					case ImageTextAlignStyles.Right:
					case ImageTextAlignStyles.Far:
					case ImageTextAlignStyles.MiddleRight:
						TextImageRelation = TextImageRelation.TextBeforeImage;
						break;
					default:
						TextImageRelation = TextImageRelation.Overlay;
						break;
				}
			}
		}

		[Description("Anchors the control to an other control,if this property is set Anchor decides on wich side to anchor the control")]
		[Category("Layout")]
		[DefaultValue(null)]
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

		private void _dockingControl_LocationChanged(object sender, EventArgs e) {
			this.RePosition();
		}

		private void _dockingControl_Resize(object sender, EventArgs e) {
			this.RePosition();
		}

		/// <summary>
		/// Places the button on the side of the docking control that Anchor names, as OpusCheckBox does.
		/// </summary>
		private void RePosition() {
			if ((this._anchorDockingControl & AnchorStyles.Right) == AnchorStyles.Right) {
				this.Left = _dockingControl.Left + _dockingControl.Width;
				this.Top = _dockingControl.Top + (_dockingControl.Height - this.Height) / 2;
			}
			else if ((this._anchorDockingControl & AnchorStyles.Left) == AnchorStyles.Left) {
				this.Left = _dockingControl.Left - this.Width;
				this.Top = _dockingControl.Top + (_dockingControl.Height - this.Height) / 2;
			}
			else if ((this._anchorDockingControl & AnchorStyles.Top) == AnchorStyles.Top) {
				this.Top = _dockingControl.Top - this.Height;
				this.Left = _dockingControl.Left + (_dockingControl.Width - this.Width) / 2;
			}
			else if ((this._anchorDockingControl & AnchorStyles.Bottom) == AnchorStyles.Bottom) {
				this.Top = _dockingControl.Top + _dockingControl.Height;
				this.Left = _dockingControl.Left + (_dockingControl.Width - this.Width) / 2;
			}
		}

		public override AnchorStyles Anchor {
			get {
				if (_dockingControl != null) return this._anchorDockingControl;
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

		public bool PaintSuspended {
			get { return this._paintSuspended.Count != 0 && this._paintSuspended.Peek(); }
		}

		protected override void WndProc(ref Message m) {
			// WM_PAINT is dropped while painting is suspended.
			if (m.Msg == 0x000F && PaintSuspended)
				return;
			base.WndProc(ref m);
		}

		public virtual void SuspendPaint() {
			this._paintSuspended.Push(true);
		}

		public virtual void ResumePaint() {
			if (this._paintSuspended.Count != 0) this._paintSuspended.Pop();
			if (!PaintSuspended) this.Refresh();
		}
	}
}
