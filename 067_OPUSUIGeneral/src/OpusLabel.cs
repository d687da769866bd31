using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
	/// <summary>
	/// Label with an optional coloured border and nestable paint suspension. BackColor is held
	/// locally and defaults to Transparent.
	/// </summary>
	[System.Drawing.ToolboxBitmap(typeof(System.Windows.Forms.Label))]
	public class OpusLabel : System.Windows.Forms.Label 
	{
		#region Fields (4) 

		private Color _backColor = Color.Transparent;		private Color _borderColor = Color.Black;
		private int _borderWidth = 1;
		private Stack<bool> _paintSuspended;
		#endregion Fields 
		#region Constructors (1) 

		public OpusLabel()
		{
			// Use a stack to maintain the pause state so that calls to ResumePaint() and
			// SuspendPaint() calls can be nested. The PaintSuspended property always
			// returns the value from the top of the stack.
			_paintSuspended = new Stack<bool>();		}

		#endregion Constructors 
		#region Properties (4) 

		/// <summary>
		/// Stored locally without calling the base, so setting it raises no change event or
		/// invalidate.
		/// </summary>
		public override Color BackColor 		{ 
			get 
			{
				return _backColor;
			}
			set 
			{
				_backColor = value;
			}		}

		public Color BorderColor 
		{
			get 
			{
				return _borderColor;			} 
			set 
			{
				_borderColor = value;
			}		}

		public int BorderWidth 
		{
			get 
			{
				return _borderWidth;			} 
			set 
			{
				_borderWidth = value;
			}		}

		public bool PaintSuspended 		{
			get
			{
				// The paint operation is suspended only if stack is not empty and
				// the top of the stack is true.
				return _paintSuspended.Count != 0 && _paintSuspended.Peek();
			}		}
		#endregion Properties 
		#region Methods (3) 

		protected override void OnPaint(PaintEventArgs paintEventArgs)
		{
			if (PaintSuspended == false)
			{
				// Call the base control's OnPaint() only when allowed!
				base.OnPaint(paintEventArgs);
				// Black works as the "no border" value, so a black border can never be drawn.
				if (_borderColor != Color.Black)
				{
					// Draws on the clip rectangle, so a partial repaint draws its border around
					// the invalidated area rather than the label's bounds.
					ControlPaint.DrawBorder
						(paintEventArgs.Graphics, paintEventArgs.ClipRectangle, _borderColor, _borderWidth, ButtonBorderStyle.Solid, _borderColor, _borderWidth, 
						ButtonBorderStyle.Solid, _borderColor, _borderWidth, ButtonBorderStyle.Solid, 
						_borderColor, _borderWidth, ButtonBorderStyle.Solid);
				}
			}
			else
			{
				// While suspended only the background is painted, so the text is hidden until
				// ResumePaint.
				OnPaintBackground(paintEventArgs);
			}
		}

		/// <summary>
		/// Each ResumePaint should match one SuspendPaint; extra calls on an empty stack are
		/// ignored.
		/// </summary>
		public virtual void ResumePaint() 
		{
			// Remove the top value from the stack. Since the PaintSuspended property
			// returns _paintSuspended top value, what we are doing here is to reset
			// the paint suspend state to false, if there were no nested calls to
			// SuspendPaint() or return it to its original state just before the last
			// call to SuspendPaint().
			if (_paintSuspended.Count != 0)
			{
				_paintSuspended.Pop();
			}
			// If the new top paint suspend value is false it is safe to paint.
			if (PaintSuspended == false)
			{
				// Repaints immediately once the last nested suspension is released.
				this.Refresh();
			}		}

		public virtual void SuspendPaint() 
		{
			// Push true into the stack while having SuspendPaint() executing.
			_paintSuspended.Push(true);		}
		#endregion Methods 
	}}
