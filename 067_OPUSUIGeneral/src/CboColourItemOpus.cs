/*
 * Holds one colour entry for a list control: a display name, a known-colour name and an ARGB value
 * packed in an int, plus either an integer or a string identifier, depending on which constructor
 * is used. Nothing changes after construction.
 */
namespace OPUS.UI.General
{
	public class CboColourItemOpus
	{
		private int		_id;
		private int		_argbColour;
		private string	_displayedName;
		private string	_knownColourName;
		/// <summary>
		/// Starts as an empty string, so GUID returns "" for items built with the integer
		/// constructor. Those items also keep ID at 0.
		/// </summary>
		private string _guid = "";

		public CboColourItemOpus(int id, string displayedName, string knownColourName, int argbColour) {
			_id=id;
			_argbColour=argbColour;
			_displayedName=displayedName;
			_knownColourName=knownColourName;
		}

        public CboColourItemOpus(string guid, string displayedName, string knownColourName, int argbColour)
        {
            _guid = guid;
            _argbColour = argbColour;
            _displayedName = displayedName;
            _knownColourName = knownColourName;
        }

		public int ID {
			get { 
				return _id;
			}
		}

		public string GUID
		{
			get
			{
				return _guid.ToString();
			}
		}

		public string DisplayedName {
			get { 
				return _displayedName;
			}
		}

		public string KnownColourName {
			get {
				return _knownColourName;
			}
		}

		public int ArgbColour {
			get {
				return _argbColour;
			}
		}

	}
}
