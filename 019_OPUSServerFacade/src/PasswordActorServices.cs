using System;
using System.Data;
using OPUS.DataAccess.Main;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.Main;

namespace OPUS.Server.Facade
{
	/// <summary>
	/// Summary description for PasswordActorServices.
	/// </summary>
	public class PasswordActorServices : BaseServices
	{
		private MainActorModifier _objMainActorMod;
		private MainActorFetcher _objMainActorFet;

		#region Constructors

		public PasswordActorServices()
        {
		
		}
		#endregion
		
		#region Protected methods

		protected virtual MainActorModifier objMainActorMod
		{
			get
			{
				if(_objMainActorMod == null)
				{
					_objMainActorMod = new MainActorModifier();
				}

				IniDataAccessor(_objMainActorMod);
				
				return _objMainActorMod;
			}
			set{_objMainActorMod = value;}
		}

		protected virtual MainActorFetcher objMainActorFet
		{
			get
			{
				if(_objMainActorFet == null)
				{
					_objMainActorFet = new MainActorFetcher();
				}

				IniDataAccessor(_objMainActorFet);
				
				return _objMainActorFet;
			}
			set{_objMainActorFet = value;}
		}
		#endregion

		#region Public methods
		public virtual int UpdatePWToSourceById(int actorId, int intOpusPWType, string oldPwd, string newPwd)
		{
			DataSet dsActorByID =  objMainActorFet.SelectPasswordByActorID(actorId);

			//Check if actor exists in ActorPassword table or not
			// Om actorn inte finns finns i tabellen så läggs den till
			if(dsActorByID.Tables.Count <= 0 || dsActorByID.Tables[0].Rows.Count <= 0)
			{
				DataRow objRow = dsActorByID.Tables[0].NewRow();
				objRow["ActorID"] = actorId;
				objRow["PasswordType"] = intOpusPWType;
				//Tilldelas actorns pw blankt
				objRow["ActorPassword"] = encryptPassword(" ");
				
				dsActorByID.Tables[0].Rows.Add(objRow);
			}

			// Om anrop sker från meny för 'Byt lösenordet'
			if(oldPwd == "-1" && newPwd == "-1")
			{
				dsActorByID.Tables[0].Rows[0]["ActorPassword"] = encryptPassword(" ");
				if (objMainActorMod.UpdatePWToSourceByID(dsActorByID))
				return 1;
				else
					return -1;
			}
			byte[] crPwd;				
			crPwd = (byte[])dsActorByID.Tables[0].Rows[0]["ActorPassword"];
            				
			// Jämför krypterat nuvarande pwd med krypterad sträng pwd 						
			if(matchByteArray(crPwd, encryptPassword(oldPwd)) || matchByteArray(crPwd, encryptPassword(" ")))
			{
				dsActorByID.Tables[0].Rows[0]["ActorPassword"] = encryptPassword(newPwd);
				objMainActorMod.UpdatePWToSourceByID(dsActorByID);
				return 1;
			}
			else
				return 0;
		}


		public virtual bool checkActorPassword(int actorID, string pwd)
		{
			DataSet dsActorByID =  objMainActorFet.SelectPasswordByActorID(actorID);

			// Check if actor exists in ActorPassword table and if password exists

			// check if actor does not exist
			if(dsActorByID.Tables.Count <= 0 || dsActorByID.Tables[0].Rows.Count <= 0)
			{
				if(pwd.Trim() == "")  // provided password is blank
					return true;
				else
					return false;
			}
			
			if (dsActorByID.Tables[0].Rows[0]["ActorPassword"] == System.DBNull.Value)
			{
				if(pwd.Trim() == "")  // provided password is blank
					return true;
				else
					return false;
			}

			byte[] crPwd;				
			crPwd = (byte[])dsActorByID.Tables[0].Rows[0]["ActorPassword"];   			       
				
			// Compare provided password with the one stored in database
			if(matchByteArray(crPwd, encryptPassword(pwd)) || matchByteArray(crPwd, encryptPassword(" ")))
				return true;
			else
				return false;

		}


		#endregion

		#region Private Methods

		private byte[] encryptPassword(string wordToEncrypt)
		{
			Cryptography enc = new Cryptography();
			return enc.EncryptToBytes(wordToEncrypt);
		}

		private bool matchByteArray(byte[] byteA, byte[] byteB)
		{
			if(byteA.Length == 0 && byteB.Length == 0)
				return true;

			if(byteA.Length < byteB.Length || byteA.Length > byteB.Length)
				return false;

			for (int i=0;i<byteA.Length ;i++ )
			{
				if(byteA[i] != byteB[i])
					return false;
			}
			return true;
		}
		#endregion
	}
}
