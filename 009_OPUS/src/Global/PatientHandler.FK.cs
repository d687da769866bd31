// The Försäkringskassan patient cache of PatientHandler (over 022's OPUS.Data.Dental.SeFKPatient); the background
// check against FK stands only in the left-out competing copy PatientHandler.Competing.cs.
using System.Data;

using FKT = OPUS.Data.Dental;

namespace OPUS.Global
{
    public partial class PatientHandler
    {
        private FKT.SeFKPatient _FKPatientData;

        /// <summary>
        /// Fetched on first read and cached until RefreshFKPatientData runs. It reads _mainActor
        /// directly rather than Data, so it does not trigger the lazy creation in Data.
        /// </summary>
        public FKT.SeFKPatient FkPatientData
        {
            get
            {
                if (this._FKPatientData == null)
                {
                    DataSet ds = OpusGlobal.Instance().DentalWebService.GetSeFKPatientByActorID(this._mainActor.ActorID);
                    this._FKPatientData = new FKT.SeFKPatient(ds);
                }
                return this._FKPatientData;
            }
        }

        #region Methods...
        public void RefreshFKPatientData()
        {
            // Clearing first means that if the service call below throws, the field stays null and
            // the next FkPatientData read fetches again instead of returning stale data.
            this._FKPatientData = null;
            this._FKPatientData = new FKT.SeFKPatient(OpusGlobal.Instance().DentalWebService.GetSeFKPatientByActorID(this._mainActor.ActorID));
        }
        #endregion Methods...
    }
}
