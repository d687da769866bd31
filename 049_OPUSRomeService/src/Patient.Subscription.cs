// Left out: PatientHandlerBase.UpdatePatientSubscription stands nowhere (009's handler, its MainWebService call and 019's facade have no such member; the chain is 009/019's).
using System;
using OPUS.Global;
using OPUS.Data.Main;
using System.Data;
using OPUS.UI.General;

namespace OPUS.Rome.Service
{
    public partial class Patient
    {
        public void UpdatePatientSubscription(int subscriptionID) 
        {
            OPUS.Data.Main.Patient p = Actor as OPUS.Data.Main.Patient; 
            if (p != null) 
            { 
                ((PatientHandlerBase)ActorHandler).UpdatePatientSubscription(subscriptionID);
            } 
        }

    }
}
