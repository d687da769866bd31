#region

using System;
using System.Collections.Generic;
using OPUS.Main;

#endregion

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {


        [OpusDB((short)3033, OpusAppVer.Opus71, (short)3033, OPUS.Main.OpusBuild.General)]
        public void Update3033()
        {
        }

        [OpusDB((short)3034, OpusAppVer.Opus71, (short)3034, OPUS.Main.OpusBuild.General)]
        public void Update3034()
        {

            // Matches a single insurance row by GUID. If that row is absent nothing changes, and a
            // rerun writes the same text again.
            string x = @"
UPDATE Insurance
	SET InsuranceName='Søknad om grunnstønad. Søknad om hjelpestønad. Legeerklæring Yrkesskade/yrkessykdom. Tannlegeerklæring ved yrkesskade',
	[Description] = 'Søknad om grunnstønad. Søknad om hjelpestønad. Legeerklæring Yrkesskade/yrkessykdom. Tannlegeerklæring ved yrkesskade'
	WHERE InsuranceGUID = '8DFD52EB-A816-4449-B56E-6EA9B6416D26'; ";
            MSSQLDM.ExecuteSQLWithDBEvent(x);
        }



        [OpusDB((short)3044, OpusAppVer.Opus71, (short)3044, OPUS.Main.OpusBuild.General)]
        public void Update3044()
        {
            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "HenvisningsDato"))
            {
                DM.CreateField("TKassen", "HenvisningsDato");
            }
        }

        [OpusDB((short)3045, OpusAppVer.Opus71, (short)3045, OPUS.Main.OpusBuild.Iceland)]
        public void Update3045()
        {
        }

        [OpusDB((short)3046, OpusAppVer.Opus71, (short)3046, OPUS.Main.OpusBuild.Iceland)]
        public void Update3046()
        {
        }

        [OpusDB((short)3049, OpusAppVer.Opus71, (short)3049, OPUS.Main.OpusBuild.General)]
        public void Update3049()
        {
            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "ParentalResponsibilityType"))
            {
                DM.CreateField("NoPatientActor", "ParentalResponsibilityType");
            }
            // The view and procedures follow the column, so it already exists if they use it.
            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientNo");
            DM.CreateSP("UpdatePatientNo");
        }




        [OpusDB((short)3054, OpusAppVer.Opus71, (short)3054, OPUS.Main.OpusBuild.General)]
        public void Update3054()
        {
            //Leave this build Empty. Will be added if additional update is needed.
        }



        [OpusDB((short)3058, OpusAppVer.Opus71, (short)3058, OPUS.Main.OpusBuild.General)]
        public void Update3058()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SMSSettings", "MultipleAppointmentReminder"))
            {
                DM.CreateField("SMSSettings", "MultipleAppointmentReminder");
            }
        }







































        /// <summary>
        /// The getter casts DM, so it throws InvalidCastException when DM holds another data
        /// manager type.
        /// </summary>




    }
}
