/*
 * Wraps a list-control item with an integer id, a Guid, a help string or a registration date, and
 * a name that ToString returns. Each constructor sets only its own fields and the rest keep their
 * defaults: ID is 0, GUID is Guid.Empty, IdHelpString is null and RegistrationDate is
 * DateTime.MinValue unless given.
 */
using System;
namespace OPUS.UI.General
{
	public class CboItemOpus
	{
		private int _id;
		private Guid _guid;
		private string _displayedName;
		private string _idHelpString;
        private DateTime _registrationDate;

		public CboItemOpus(int id, string displayedName) {
			_id=id;
			_displayedName=displayedName;
		}
        public CboItemOpus(Guid guid, string displayedName)
        {
            _guid = guid;
            _displayedName = displayedName;
        }

        public CboItemOpus(int id, Guid guid, string displayedName)
        {
            _id = id;
            _guid = guid;
            _displayedName = displayedName;
        }
		public CboItemOpus(int id, string displayedName, string idHelpString) {
			_id=id;
			_displayedName=displayedName;
			_idHelpString=idHelpString;
		}
        public CboItemOpus(int id , string displayedName, DateTime registrationDate)
        {
            _id = id;
            _displayedName = displayedName;
            _registrationDate = registrationDate;
        }

		public int ID {
			get { 
				return _id;
			}
		}
		public string IdHelpString {
			get { 
				return _idHelpString;
			}
		}

        public DateTime RegistrationDate
        {
            get
            {
                return _registrationDate;
            }
        }

        public Guid GUID
        {
            get 
            {
                return _guid;
            }
        }

		public string DisplayedName {
			get { 
				return _displayedName;
			}
		}

		public override string ToString() {
			return _displayedName;
		}

		/// <summary>
		/// No constructor sets this, so it stays 0 until a caller assigns it.
		/// </summary>
		public Int32 ExtraInfo { get; set; }

		/// <summary>
		/// Changes the name that ToString and DisplayedName return afterwards. It is the only
		/// member that changes a private field after construction.
		/// </summary>
		public void UpdateName(string value) {
			_displayedName = value;
		}


	}
}
