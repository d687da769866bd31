/*
 * Keeps the login details that a data access object passes on to the objects it creates. It also
 * turns the error list of a V4 error answer into an OpusException whose ErrorTable holds one row
 * per error. Subclasses share the protected _loginInfo field through the LoginInfo property. That
 * property has to be set before IniBaseServices or IniDataAccessor copies it onto another object.
 */
using OPUS.General;

namespace OPUS.DataAccess
{
    public class Base
    {
        #region Constructors

        public Base()
        {
            
        }

        #endregion

        #region Constant & Struct Definitions

        /// <summary>
        /// Shared by every subclass. Until a caller sets LoginInfo, the Ini methods below copy
        /// along whatever the field holds.
        /// </summary>
        protected LoginInfo _loginInfo;

        #endregion

	    #region Methods:Public

        public LoginInfo LoginInfo
        {
            get { return this._loginInfo; }
            set { this._loginInfo = value; }
        }

        // For its callers (TandenFacade.V4.ContractsAndPreAssessmentResponses.cs: base.GetOpusException_V4 with a V4 error answer), as
        // the facade's twins GetOpusException_V3/_V8 build the exception: the error texts as its message when asked, each
        // error a row of its ErrorTable.
        public OpusException GetOpusException_V4(OPUS.DataAccess.Dental.TandenV4.ErrorResponseType errorResponse, bool createErrorMessage)
        {
            // This is returned as is when errorResponse.error is null, giving an exception with an
            // empty message and no error rows.
            OpusException returnException = new OpusException("");
            System.Data.DataRow errorRow = null;
            string errorMessage = "";

            if (errorResponse.error != null)
            {
                if (createErrorMessage == true)
                {
                    for (int errorIndex = 0; errorIndex < errorResponse.error.Length; errorIndex++)
                    {
                        // Each text is followed by a newline, so texts "A" and "B" give "A\nB\n".
                        // When createErrorMessage is false the message stays empty, but the rows
                        // below are still filled.
                        errorMessage = errorMessage + errorResponse.error[errorIndex].errortext + "\n";
                    }
                }

                returnException = new OpusException(errorMessage);

                for (int errorIndex = 0; errorIndex < errorResponse.error.Length; errorIndex++)
                {
                    errorRow = returnException.ErrorTable.NewRow();
                    errorRow["ErrorCode"] = errorResponse.error[errorIndex].errorcode;
                    errorRow["Errortext"] = errorResponse.error[errorIndex].errortext;
                    errorRow["ErrorDetail"] = errorResponse.error[errorIndex].errordetails;
                    returnException.ErrorTable.Rows.Add(errorRow);
                }
            }
            return returnException;
        }

        #endregion

        #region Methods:Private

        /// <summary>
        /// Copies this object's LoginInfo onto objBS so it works under the same login. Call it only
        /// after LoginInfo has been set here.
        /// </summary>
        protected void IniBaseServices(Base objBS)
        {
            objBS.LoginInfo = this.LoginInfo;
        }

        protected void IniDataAccessor( DataAccess.General.OPUSDataAccessor objODA )
        {
            objODA.LoginInfo = this.LoginInfo;
        }

        #endregion
    }
}
