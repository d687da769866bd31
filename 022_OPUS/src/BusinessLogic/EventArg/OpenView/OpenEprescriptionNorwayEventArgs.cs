/*
 * Carries an EprescriptionController, a patient DataRow, a user name and password, a record id and
 * a HerId for the e-prescription view.
 */
using OPUS.BusinessLogic.Controllers;
using System;
using System.Data;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    public class OpenEprescriptionNorwayEventArgs : EventArgs
    {
        public EprescriptionController EprescriptionController { get; set; }
        public DataRow PatientRow { get; set; }
        public string UserName { get; set; }
        public string UserPassword { get; set; }
        public int RecordID { get; set; }
        public string HerId { get; set; }
    }
}
