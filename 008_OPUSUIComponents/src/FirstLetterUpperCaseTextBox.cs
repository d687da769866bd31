/*
 * Capitalises words in a text box when the box loses focus: either only the first character of the
 * whole text or the first letter of every whitespace-separated word, unless UppercaseOff is set.
 */
using System;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
	public class FirstLetterUpperCaseTextBox : System.Windows.Forms.TextBox
	{

		private bool uppercaseOnlyFirstWord;

        private bool _boolUCaseOff; 

        public bool UppercaseOff
        {
            get { return _boolUCaseOff; }
            set { _boolUCaseOff = value; }
        }	

		public bool UppercaseOnlyFirstWord 
		{
			get  {	return uppercaseOnlyFirstWord;}
			set {uppercaseOnlyFirstWord = value;}
		}		

		public FirstLetterUpperCaseTextBox() : base()
		{
			InitializeComponent();
		}

		private void InitializeComponent()
		{
			this.Leave += new System.EventHandler(this.FirstLetterUpperCaseTextBox_Leave);
		}
#region FirstLetterUpper
		/// <summary>
		/// The sender is cast back to a TextBox, which here is this control itself. Only the first
		/// letter of a word is changed and the remaining letters keep their case.
		/// </summary>
		private void FirstLetterUpperCaseTextBox_Leave(object sender, System.EventArgs e)
		{
			System.Windows.Forms.TextBox tb = (System.Windows.Forms.TextBox)sender;

			if ( tb.Text == null || tb.Text.Length == 0 || _boolUCaseOff)
				return;
	
			string tekst = tb.Text;
			
			if (uppercaseOnlyFirstWord == true)
				tb.Text = tekst.Substring(0,1).ToUpper() + tekst.Substring(1);
			else
			{
				// Split(null) splits on any whitespace, so runs of spaces, tabs or newlines
				// produce empty entries. Those entries are dropped below and the words are
				// rejoined with single spaces, so "  jan   de vries" becomes "Jan De Vries".
				string[] woorden = tekst.Split(null);
				System.Text.StringBuilder woordGeheel= new System.Text.StringBuilder();

				foreach (string word in woorden)
				{

					if (!word.Equals(""))
					{
						woordGeheel.Append( word.Substring(0,1).ToUpper() + word.Substring(1) + " " );
					}
				}
				tb.Text = woordGeheel.ToString().Trim();
			}
		}
#endregion
	}
}
