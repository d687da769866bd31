/*
 * Wraps one web-service request for the latest vital-info and CAVE update of a patient as an
 * IPoller, so Polling can call it again and again. The constructor stores the patient row and
 * credentials, and every GetResult call passes them unchanged to a new
 * ProxyForskrivningsModulAdapter.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Interfaces;
using OPUS.Global;
using Rallavik.ERecept.Adapters;

namespace Rallavik.ERecept.Poller
{
	public class ReadLastVibCaveUpdatePoller : IPoller
	{
		private readonly ProxyForskrivningsModulAdapter _adapter;
		private readonly DataRow _patientContext;
		private readonly string _user;
		private readonly string _password;
		private readonly int _userID;
		private readonly string _herId;

		public DataRow PatientContext { get { return _patientContext; } }
		public string User { get { return _user; } }
		public string Password { get { return _password; } }
		public int UserID { get { return _userID; } }
		public string HerId { get { return _herId; } }

		public ReadLastVibCaveUpdatePoller(DataRow patientDR, int userID, string userName, string password, string herId)
		{
			// Both the user name and the password must be non-empty, or the constructor throws.
			if (String.IsNullOrEmpty(userName)) throw new ArgumentNullException("pUser");
			if (String.IsNullOrEmpty(password)) throw new ArgumentNullException("pPassword");

			_adapter = new ProxyForskrivningsModulAdapter();
			_patientContext = patientDR; // DataRow on Patient to read VitalInfo and CAVE from.
			_user = userName;
			_password = password;
			_userID = userID;
			_herId = herId;
		}

		public object GetResult()
		{
			try
			{
				// Exceptions propagate to the caller, so the polling loop sees them and moves to
				// its error path.
				return _adapter.LesSisteVibCaveOppdatering(_patientContext, _user, _password, _herId);
			}
			catch (Exception)
			{
				throw;
			}
		}
	}
}
