/*
 * A 32 by 32 button with a transparent background that shows only the Delete resource image and no
 * caption.
 */
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General.Properties;

namespace OPUS.UI.General {
	
	[System.Drawing.ToolboxBitmap(typeof(System.Windows.Forms.Button))]
	public class OpusDeleteButton : OpusButton {
		#region Constructors (1) 

		public OpusDeleteButton() {
			Text = "";
			Size = new System.Drawing.Size(32,32);
			BackColor = Color.Transparent;

		    Bitmap bm = Resources.Delete;
            Image image = bm;
			Image = image;
		}
		#endregion Constructors
		#region Properties (1) 

		/// <summary>
		/// The getter always returns an empty string and the setter drops the value, so no text can
		/// appear over the icon.
		/// </summary>
		public override string Text { 
			get 
			{
				return "";
			}
			set 
			{

			}		}
		#endregion Properties
	}}
