// Members of BusinessUI.cs that wait for what is not in the build; moved unchanged (the first error each gives).
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	public partial class BusinessUI
	{
        // waits for: 'DentalWebService' does not contain a definition for 'TandenTestRoundTrip_V3' (TestRoundTripGetData; V3 and V4 wait in 009's DentalWebService.4.Waits.cs/.asmx.Waits.cs)
        public void testRoundTrip_Click(object sender, System.EventArgs e)
        {
			frmSynchronousStatusInfo frmStatus = new frmSynchronousStatusInfo(1); //1 = Running

            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                DataSet ds = null;
                frmStatus.Show();
				Application.DoEvents();

                Guid requestID = Guid.Empty;
                TestRoundTripGetData(opusGlobal, ref ds, ref requestID);

                Guid requestIDreceived = Guid.Empty;
                DateTime receivedTime = new DateTime(1901, 1, 1);
                for (int i = 0; i < ds.Tables["TestRoundTripResponse"].Rows.Count; i++)
                {
                    if ((Guid)ds.Tables["TestRoundTripResponse"].Rows[i]["RequestID"] == requestID)
                    {
                        requestIDreceived = (Guid)ds.Tables["TestRoundTripResponse"].Rows[i]["RequestID"];
                        receivedTime = (DateTime)ds.Tables["TestRoundTripResponse"].Rows[i]["ReceivedTime"];
                        this.frmBusiness.Cursor = Cursors.Default;
						frmStatus.Close();
                        UserMessage.ShowInformation("Answer from Försäkringskassan " + receivedTime.ToShortDateString() + " " + receivedTime.ToShortTimeString() + "\n" + "(requestID: " + requestIDreceived.ToString() + ")");
                        return;
                    }
                }

                System.Threading.Thread.Sleep(5000);

                ds = TestRoundTripGetData2(opusGlobal, ds);

                for (int i = 0; i < ds.Tables["TestRoundTripResponse"].Rows.Count; i++)
                {
                    if ((Guid)ds.Tables["TestRoundTripResponse"].Rows[i]["RequestID"] == requestID)
                    {
                        requestIDreceived = (Guid)ds.Tables["TestRoundTripResponse"].Rows[i]["RequestID"];
                        receivedTime = (DateTime)ds.Tables["TestRoundTripResponse"].Rows[i]["ReceivedTime"];
                        this.frmBusiness.Cursor = Cursors.Default;
                        UserMessage.ShowInformation("Answer from Försäkringskassan " + receivedTime.ToShortDateString() + " " + receivedTime.ToShortTimeString() + "\n" + "(requestID: " + requestIDreceived.ToString() + ")");
						frmStatus.Close();
                        return;
                    }
                }
                this.frmBusiness.Cursor = Cursors.Default;
				frmStatus.Close();
                UserMessage.ShowWarning("Answer from webservice not received!!");
            }
            catch (Exception ex)
            {
				frmStatus.Close();
                HandleError(ex);
            }
        }
        private void TestRoundTripGetData(OpusGlobal opusGlobal, ref DataSet ds, ref Guid requestID)
        {
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V1)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V2(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V2(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V2(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V2)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V3(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V3(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V3(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V3)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V4(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V4(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V4(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V4)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V5(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V5(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V5(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V5)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V6(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V6(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V6(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V6)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V7(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V7(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V7(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V7)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V8(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V8(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V8(opusGlobal.ActiveBusiness.ActorID);
            }
		}
        // waits for: 'DentalWebService' does not contain a definition for 'TandenTestConnectivity_V3' (TandenTestConnectivity; V3 and V5 wait in 009's DentalWebService.4.Waits.cs/OPUS.WebService.Waits.cs)
		public void testConnection_Click(object sender, System.EventArgs e)
		{
			frmSynchronousStatusInfo frmStatus = new frmSynchronousStatusInfo(1); //1 = Running

			try
			{

				OpusGlobal opusGlobal = OpusGlobal.Instance();
				frmStatus.Show();
				Application.DoEvents();

				Guid requestID = Guid.Empty;
				TandenTestConnectivity(opusGlobal, ref requestID);

				frmStatus.Close();
				this.frmBusiness.Cursor = Cursors.Default;
				UserMessage.ShowInformation("Connection to Försäkringskassan OK!");
				frmStatus.Close();
			}
			catch (Exception ex)
			{
                frmStatus.Close();
				HandleError(ex);
			}
		}

		private void TandenTestConnectivity(OpusGlobal opusGlobal, ref Guid requestID)
		{
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V1)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V2(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V2)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V3(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V3)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V4(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V4)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V5(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V5)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V6(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V6)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V7(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V7)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V8(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
		}
        // BusinessUI.cs, the frmBusiness event wiring (testRoundTrip_Click, testConnection_Click)
        private void WaitingHandlers_Wiring()
        {
            this.frmBusiness.testRoundTrip_Click += new System.EventHandler(this.testRoundTrip_Click);
			this.frmBusiness.testConnection_Click +=new EventHandler(testConnection_Click);
        }
	}
}
