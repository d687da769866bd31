/*
 * An icon-only 32 by 32 Save button: a transparent OpusButton that shows the Save resource image.
 */
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General.Properties;

namespace OPUS.UI.General {
	
	[System.Drawing.ToolboxBitmap(typeof(System.Windows.Forms.Button))]
	public class OpusSaveButton : OpusButton {
		#region Constructors (1) 

		public OpusSaveButton() {
			Text = "";
			Size = new System.Drawing.Size(32,32);
			BackColor = Color.Transparent;
            Image = Resources.Save;
		}
		#endregion Constructors
		#region Properties (1) 

		/// <summary>
		/// Text always reads as empty and assignments are ignored, which keeps any caption off the
		/// icon.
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
