/*
 * Opens a session with the terminal by sending a login through LoginRequestHandler and marks the
 * terminal Open on success. If the static listener has not been created yet and the caller gives a
 * different POIID, the old session is closed first and the new POIID is stored in applInfo, which
 * Start must already have set.
 */
using System;
using System.Threading.Tasks;
using QuaroLin.Handlers;

namespace QuaroLin
{
    public partial class PAXTrmImp
    {

        public async Task<OpenResult> OpenAsync(string POIID=null)
        {
            logger.Debug("OpenAsync() Begin");
            OpenResult result = await OpenAsyncEx(POIID, null);
            logger.Debug("OpenAsync End");
            return result;
        }

        public async Task<OpenResult> OpenAsyncEx(string POIID=null, string OperatorID = null, string ShiftNumber = null)
        {
            logger.Debug("OpenAsyncEx() Begin");
            if (listener == null &&  POIID != null)
            {
                if (POIID != applInfo.POIID)
                {
                    // CloseAsync sends the logout for the old POIID, so the POIID is changed only
                    // after it.
                    await CloseAsync();
                    await FW4.Delay(500); // allow some time... should not be required
                    applInfo.POIID = POIID;
                }
            }

            // Recomputed on every open from applInfo.SaleCapabilities, matched against the enum
            // value's name.
            CashierInputSupported = applInfo.SaleCapabilities.Contains(SaleCapabilitiesEnum.CashierInput.ToString());

            OpenResult result = new OpenResult();
            var num_attempts =0;
            while (num_attempts < 1)
            {
                LoginRequestHandler handler = new LoginRequestHandler{TerminalObj = this, OperatorID=OperatorID, ShiftNumber=ShiftNumber};
                try
                {
                    var loginResult = await handler.LoginRequestHandlerAsync();
                    result = new OpenResult
                    {
                        ResponseContent = loginResult.ResponseContent
                    };
                    if (loginResult.ResponseResult == NexoResponseResult.Success)
                    {
                        // Any value of 1 or more ends the loop after the increment below.
                        num_attempts = 5;  // just to escape
                        CurrentStatus = TrmStatus.Open;
                        }
                    else
                    {
                        // Busy is recognised by comparing ErrorCondition with the enum value's
                        // name. On the first pass this waits four seconds; num_attempts then
                        // becomes 1, so the loop ends and the Busy result is returned.
                        if (loginResult.ErrorCondition == NexoTypes.ErrorConditionEnumeration.Busy.ToString())
                        {
                            if (num_attempts == 0)
                            {
                                await FW4.Delay(4000);
                            }
                            else
                            {
                                await FW4.Delay(500);
                            }
                        }
                        else
                        {
                            num_attempts = 5;
                        }
                    }
                }
                catch (Exception ex)
                {
                    // An exception replaces any login result with one that carries only the
                    // message, in ResponseText.
                    result = new OpenResult{ResponseText = ex.Message};
                }
                num_attempts++;
                
            }
            logger.Debug("OpenAsyncEx End");
            return result;
        }
    }
} // End namespace QuaroLin
