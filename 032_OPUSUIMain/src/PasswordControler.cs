/*
 * Shows password prompts for an employee, a business, the logged-in user or an explicitly given
 * actor, and checks what is entered, in most cases through the main web service. It also drives
 * the change-password dialog. CheckPassword fills in any missing ids and names from the OpusGlobal
 * singleton, then hands off to CheckActorPassword or CheckBusinessEmployeePassword according to
 * the password type. The public ChangePassword turns the type into an actor id and an OpusPWType2,
 * then loops on the change dialog. The translated headers, labels and messages are loaded once in
 * the constructor and used by every prompt.
 */
using System;
using System.Diagnostics;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.Data.Main;

namespace OPUS.UI.Main
{
	internal class PasswordControler
	{
		/// <summary>
		/// Filled by Translate; a field keeps "" if its resource lookup, or an earlier one, throws.
		/// </summary>
		private string _dialogErrorMsg1 = "";
		private string _dialogMsg1 = "";
		private string _passwordErrMsg = "";
		private string _resHeaderDefault = "";
		private string _resHeaderSigning = "";
		private string _resHeaderBusiness = "";
        private string _resHeaderLogin = "";
		
		private string _resUserLabel = "";
		private string _resEmployeeLabel = "";
		private string _resBusinessLabel = "";

		public PasswordControler()
		{
			// Must run before any dialog is built, because headers, labels and messages are read
			// from these fields.
			this.Translate();
		}


		public bool CheckPassword(OpusPWType opusPWType, int employeeID = -1, string employeeName = "-1", int businessID = -1, string businessName = "-1")
		{
			bool validPW = false;
			OpusGlobal _OpusGlobal = OpusGlobal.Instance();
			
			int loggedInUserId = _OpusGlobal.ActiveUser.UserID;

			// Ids and names are defaulted independently. A caller passing an explicit id should
			// also pass the matching name, otherwise the dialog shows the active actor's name.
			employeeID = (employeeID == -1) ? _OpusGlobal.ActiveEmployee.ActorID : employeeID;
			businessID = (businessID == -1) ? _OpusGlobal.ActiveBusiness.ActorID : businessID;
			string loggedInUserName = _OpusGlobal.ActiveUser.UserName;
			employeeName = (employeeName == "-1") ? _OpusGlobal.ActiveEmployee.DisplayedName : employeeName;
			businessName = (businessName == "-1") ? _OpusGlobal.ActiveBusiness.DisplayedName : businessName;

			switch(opusPWType)
			{
				// Business3 and Business4 are prompted exactly like Business. Login ignores the
				// employee and business arguments and uses the active user's id and name.
				case OpusPWType.Employee:
					validPW = this.CheckActorPassword(opusPWType, employeeID, employeeName);
					break;
                case OpusPWType.Business:
                case OpusPWType.Business3:
                case OpusPWType.Business4:
					validPW = this.CheckActorPassword(opusPWType, businessID, businessName);
					break;
				case OpusPWType.BusinessEmployee:
					validPW = this.CheckBusinessEmployeePassword(OpusPWType.BusinessEmployee, businessID, employeeID, businessName, employeeName);
					break;
				case OpusPWType.Login:
					validPW = this.CheckActorPassword(OpusPWType.Login, loggedInUserId, loggedInUserName);
					break;
				case OpusPWType.EmployeeEPrescription:
					validPW = this.CheckActorPassword(opusPWType, employeeID, employeeName);
					break;
				default:
					throw new OpusException("Invalid PWType");
			}
			return validPW;
		}

		/// <summary>
		/// Asks for the employee password first. If it is wrong, the same dialog is relabelled with
		/// the business label and name and asked again, and that entry is checked against
		/// businessID. Cancelling the first prompt returns false silently. Cancelling the second,
		/// or failing both, shows the warning once.
		/// </summary>
		private bool CheckBusinessEmployeePassword(OpusPWType opusPWType, int businessID, int employeeID, string businessName, string employeeName)
		{
			bool validPW = false;
			OpusGlobal _OpusGlobal = OpusGlobal.Instance();
			if(opusPWType != OpusPWType.BusinessEmployee)
			{
				throw new OpusException("Invalid PWType, only BusinessEmployee is possible");
			}

			// The dialog is built with the employee id and the default header; only the label and
			// name change for the second prompt.
			frmPassword passwordDialog = new frmPassword(opusPWType, employeeID, _resHeaderDefault, _resEmployeeLabel, employeeName);
			
			string password = "";
			if(passwordDialog.ShowDialog(ref password) == System.Windows.Forms.DialogResult.OK)
			{
				validPW = _OpusGlobal.MainWebService.CheckActorPassword(employeeID, password);

				if(!validPW)
				{
					passwordDialog.ActorLabel = _resBusinessLabel;
					passwordDialog.ActorName = businessName;

					if(passwordDialog.ShowDialog(ref password) == System.Windows.Forms.DialogResult.OK)
					{
						validPW = _OpusGlobal.MainWebService.CheckActorPassword(businessID, password);
					}
					else
					{
						validPW = false;
					}
				}
				if(!validPW)
				{
					UserMessage.ShowWarning(_passwordErrMsg);
				}
			}
			else
			{
				validPW = false;
			}
			
			return validPW;
		}

		/// <summary>
		/// Chooses the header and label for the type, shows one prompt and validates it.
		/// BusinessEmployee is rejected because it needs two actors; unlisted types get the default
		/// header and an empty label.
		/// </summary>
		public bool CheckActorPassword(OpusPWType opusPWType, int actorID, string actorName)
		{
            bool validPW = false;

            string headerText = "";
            string headerLabel = "";

            switch (opusPWType)
            {
                case OpusPWType.Employee:
                    headerText = _resHeaderSigning;
                    headerLabel = _resEmployeeLabel;
                    break;
                case OpusPWType.Business:
                case OpusPWType.Business3:
                case OpusPWType.Business4:
                    headerText = _resHeaderBusiness;
                    headerLabel = _resBusinessLabel;
                    break;
                case OpusPWType.BusinessEmployee:
                    throw new OpusException("Invalid PWType");
                case OpusPWType.Login:
                    headerText = _resHeaderLogin;
                    headerLabel = _resUserLabel;
                    break;
                case OpusPWType.EmployeeEPrescription:
                    headerText = _resHeaderDefault;
                    headerLabel = _resEmployeeLabel;
                    break;
                default:
                    headerText = _resHeaderDefault;
                    headerLabel = "";
                    break;
            }

			frmPassword passwordDialog = new frmPassword(opusPWType, actorID, headerText, headerLabel, actorName);

			string password = "";
			if(passwordDialog.ShowDialog(ref password) == System.Windows.Forms.DialogResult.OK)
			{
                OpusGlobal _OpusGlobal = OpusGlobal.Instance();
                // Login entries are compared locally with the password held in LoginInfo; every
                // other type is checked by the web service for actorID.
                if (opusPWType != OpusPWType.Login)
                {
                    validPW = _OpusGlobal.MainWebService.CheckActorPassword(actorID, password);
                }
                else
                {
                    validPW = (password == _OpusGlobal.LoginInfo.Password);
                }

			    // A warning appears only for a wrong password, never when the dialog is cancelled.
			    if(!validPW)
			    {
				    UserMessage.ShowWarning(_passwordErrMsg);
			    }
            }
			else
			{
				validPW = false;
			}
			return validPW;
		}

		/// <summary>
		/// Only Employee and the Business family are accepted; any other type throws after the
		/// switch. Business3 and Business4 change the active business's password, just as Business
		/// does.
		/// </summary>
		public bool ChangePassword(OpusPWType opusPWType)
		{
			bool userPWChanged = false;
			OpusGlobal _OpusGlobal = OpusGlobal.Instance();
			bool invalidPWType = false;

			switch(opusPWType)
			{
				case OpusPWType.Employee:
                    userPWChanged = this.ChangePassword(_OpusGlobal.ActiveEmployee.ActorID, OpusPWType2.Employee);
					break;
                case OpusPWType.Business:
                case OpusPWType.Business3:
                case OpusPWType.Business4:
					userPWChanged = this.ChangePassword(_OpusGlobal.ActiveBusiness.ActorID, OpusPWType2.Business);
					break;
				default:
					invalidPWType = true;
					break;
			}

			if(invalidPWType)
			{
				throw new OpusException("Invalid PWType");
			}

			return userPWChanged;
		}

		/// <summary>
		/// The permission passed to the dialog is ADD_EDIT when the active employee or business is
		/// connected to the active user, otherwise ADD_EDIT_OR_REJECT. Values of opusPWType2 other
		/// than the two listed leave both at 0.
		/// </summary>
		private bool ChangePassword(int actorId, OpusPWType2 opusPWType2)
		{
			bool userPWChanged = false;

			string newPassword = "";
			string confirmPassword = "";
			bool deletePassword = false;

			OpusGlobal _OpusGlobal = OpusGlobal.Instance();
			Entity opusFunction = 0;
			Permission opusPermission = 0;

			switch(opusPWType2)
			{
				case OpusPWType2.Employee:
					opusFunction = Entity.CHANGE_EMPLOYEE_PASSWORD;
					
					if(OPUSPermission.IsActiveEmployeeConnectedToActiveUser())
					{
						opusPermission = Permission.ADD_EDIT;
					}
					else
					{
						opusPermission = Permission.ADD_EDIT_OR_REJECT;
					}
					break;
				case OpusPWType2.Business:
					opusFunction = Entity.CHANGE_BUSINESS_PASSWORD;
					
					if(OPUSPermission.IsActiveBusinessConnectedToActiveUser())
					{
						opusPermission = Permission.ADD_EDIT;
					}
					else
					{
						opusPermission = Permission.ADD_EDIT_OR_REJECT;
					}
					break;
			}
			
			frmChangePassword changePasswordDialog = new frmChangePassword(opusFunction, opusPermission);

			// A service result of 0 shows the error and reopens the dialog with the same
			// variables. A result of 1 shows the confirmation and succeeds. Any other result, or
			// cancelling, ends the loop with false and no message.
			bool endLoop = false;
			while(!endLoop)
			{
				if(changePasswordDialog.ShowDialog(ref  newPassword, ref confirmPassword, ref deletePassword) == System.Windows.Forms.DialogResult.OK)
				{
					string sentPassword = newPassword;
					string sentConfirmPassword = confirmPassword;
					if(deletePassword)
					{
						// Removal sends "-1" for both fields instead of the entered values, and
						// that result decides the outcome.
						sentPassword = "-1";
						sentConfirmPassword = "-1";
					}
						
					switch(_OpusGlobal.MainWebService.UpdatePWToSourceByID(actorId, opusPWType2.GetHashCode(), sentPassword, sentConfirmPassword))
					{
						case 0:
							UserMessage.ShowError(_dialogErrorMsg1);
							break;
						case 1:
							UserMessage.ShowInformation(_dialogMsg1);
							userPWChanged = true;
							endLoop = true;
							break;
						default:
							userPWChanged = false;
							endLoop = true;
							break;
					}
				}
				else
				{
					userPWChanged = false;
					endLoop = true;
				}
			}
			return userPWChanged;
		}

		/// <summary>
		/// Translates all the text in the PWControler.
		/// </summary>
		private void Translate()
		{
			// Assignments run in order, so an exception leaves the failing field and every later
			// one as "", and is only written to Trace. Header and message texts come from this
			// assembly's resources, labels from the general UI resources.
			try
			{
				_dialogErrorMsg1 = OPUS.UI.Main.Properties.Resources.PasswordControler_dialogErrorMsg1;
				_dialogMsg1 = OPUS.UI.Main.Properties.Resources.PasswordControler_dialogMsg1;
				_resHeaderDefault = OPUS.UI.Main.Properties.Resources.PasswordControler_resHeaderDefault;
				_resHeaderSigning = OPUS.UI.Main.Properties.Resources.PasswordControler_resHeaderSigning;
				_resHeaderBusiness = OPUS.UI.Main.Properties.Resources.PasswordControler_resHeaderBusiness;
				_resHeaderLogin = OPUS.UI.Main.Properties.Resources.PasswordControler_resHeaderLogin;
				_passwordErrMsg = OPUS.UI.Main.Properties.Resources.PasswordControler_passwordErrMsg;
				
				_resUserLabel = OPUS.UI.General.Properties.Resources.ResText_User;
				_resEmployeeLabel = OPUS.UI.General.Properties.Resources.ResText_Employee;
				_resBusinessLabel = OPUS.UI.General.Properties.Resources.ResText_Business;
			}
			catch(Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
			}
		}
	}
}
