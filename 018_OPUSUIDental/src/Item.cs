/*
 * List entry pairing a medicament name with an id; ToString returns the name so list controls
 * display it.
 */
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Global;


namespace OPUS.UI.Dental
{
	namespace Health
	{		
		//++++++++++ Item ++++++++++           
		public class Item
		{
			public string medicamentName;
			public int id;
			public override string ToString()
			{
				return medicamentName;
			}

			public int GetID()
			{
				return this.id;
			}
		}

	}
}
