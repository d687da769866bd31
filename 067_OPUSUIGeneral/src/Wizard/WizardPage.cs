namespace OPUS.UI.General.Wizard
{
	using System.ComponentModel;
	using System.Windows.Forms;

	/// <summary>
	/// One page of a WizardForm or WizardFormSizable. The form calls these hooks when the user
	/// moves between pages: OnSetActive/OnKillActive may refuse the move (false), OnWizardBack and
	/// OnWizardNext name the target page ("" = the neighbouring page, null = stay).
	/// </summary>
	public class WizardPage : ctrlBase
	{
		public WizardPage()
		{
		}

		/// <summary>
		/// The wizard form that hosts this page (null while it has none).
		/// </summary>
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		protected WizardForm Wizard
		{
			get { return this.ParentForm as WizardForm; }
		}

		/// <summary>
		/// Called when the page is about to be shown; false keeps the current page.
		/// </summary>
		public virtual bool OnSetActive()
		{
			return true;
		}

		/// <summary>
		/// Called when the page is about to be left; false keeps it.
		/// </summary>
		public virtual bool OnKillActive()
		{
			return true;
		}

		/// <summary>
		/// Back was pressed: returns the name of the page to go to, "" for the previous one, null to stay.
		/// </summary>
		public virtual string OnWizardBack()
		{
			return WizardForm.NextPage;
		}

		/// <summary>
		/// Next was pressed: returns the name of the page to go to, "" for the next one, null to stay.
		/// </summary>
		public virtual string OnWizardNext()
		{
			return WizardForm.NextPage;
		}

		/// <summary>
		/// Finish was pressed: true lets the wizard close with OK.
		/// </summary>
		public virtual bool OnWizardFinish()
		{
			return true;
		}
	}
}
