/*
 * A GroupBox whose BackColor reads and writes its own private field, which starts as Transparent,
 * instead of going through the base control; the setter raises no change notification.
 */
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
	[System.Drawing.ToolboxBitmap(typeof(System.Windows.Forms.GroupBox))]
	public class OpusGroupBox : System.Windows.Forms.GroupBox
	{		private Color _backColor = Color.Transparent;

		public OpusGroupBox()		{		}
		#region Properties (1) 

		public override Color BackColor 
		{ 
			get 
			{
				return _backColor;
			}
			set 
			{
				_backColor = value;
			}		}
		#endregion Properties
	}}
