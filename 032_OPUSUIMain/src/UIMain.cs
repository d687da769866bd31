/*
 * Wraps PasswordControler for the UI: each public method creates a fresh controller, forwards the
 * request and returns its boolean verdict. The actor-based overload first looks up a display name
 * for the given ID, from an employee handler, a business handler or the main web service's user
 * table depending on the password type, and then asks the controller to check that actor's
 * password. No state is kept between calls.
 */
using System.Data;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.General;
using OPUS.Data.Main;

namespace OPUS.UI.Main
{
    public class UIMain : BaseUI
    {
        public UIMain()
        {

        }

        /// <summary>
        /// Defaults of -1 and "-1" are passed through unchanged, so the controller receives exactly
        /// what the caller supplied.
        /// </summary>
        public bool CheckPassword(OpusPWType opusPWType, int employeeID = -1, string employeeName = "-1",
                                                         int businessID = -1, string businessName = "-1")
        {
            PasswordControler passwordControler = new PasswordControler();

            if( passwordControler.CheckPassword(opusPWType, employeeID, employeeName, businessID, businessName) )
            {
                return true;
            }
            
            return false;
        }

        public bool CheckPassword(OpusPWType opusPWType, int actorID)
        {
            PasswordControler passwordControler = new PasswordControler();

            string actorName = "";
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            switch( opusPWType )
            {
                case OpusPWType.Employee: 
                    EmployeeHandler employeeHandler = new EmployeeHandler(actorID);
                    actorName = employeeHandler.Data.DisplayedName;
                    break;
                case OpusPWType.Business:
                case OpusPWType.Business3:
                case OpusPWType.Business4:
                case OpusPWType.BusinessEmployee:
                    BusinessHandler businessHandler = new BusinessHandler(actorID);
                    actorName = businessHandler.Data.DisplayedName;
                    break;
                case OpusPWType.Login:
                    // An ID with no matching row leaves the name empty, and the check below still
                    // runs with that empty name.
                    DataTable userTable = opusGlobal.MainWebService.GetUserById(actorID).Tables["User"];
                    if (userTable.Rows.Count != 0)
                    {
                        actorName = new OPUS.Data.Main.User(userTable.Rows[0]).UserName;
                    }
                    else
                    {
                        actorName = "";
                    }
                    break;
                // Only Employee, the four business kinds and Login are handled; any other type
                // throws before any password check is made.
                default: throw new OpusException("Invalid PWType", OpusExceptionType.ParamError, OpusExceptionSubType.NoOpusException);
            }

            if (passwordControler.CheckActorPassword(opusPWType, actorID, actorName))
            {
                return true;
            }
            
            return false;
        }

        public bool ChangePassword(OpusPWType opusPWType)
        {
            PasswordControler passwordControler = new PasswordControler();

            if( passwordControler.ChangePassword(opusPWType) )
            {
                return true;
            }

            return false;
        }
    }
}
