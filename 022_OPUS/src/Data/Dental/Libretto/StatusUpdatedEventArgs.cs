// The progress a Libretto export reports through StatusUpdated.
using System;

namespace OPUS.Data.Dental.Libretto
{
    /// <summary>
    /// The three values are set only by the constructor. LibrettoXmlGenerator passes 100, the
    /// patient count, and that count raised to at least 1.
    /// </summary>
    public class StatusUpdatedEventArgs : EventArgs
    {
        public StatusUpdatedEventArgs(int percentageDone, int patientsAdded, int totalPatients)
        {
            PercentageDone = percentageDone;
            PatientsAdded = patientsAdded;
            TotalPatients = totalPatients;
        }

        public int PercentageDone { get; private set; }
        public int PatientsAdded { get; private set; }
        public int TotalPatients { get; private set; }
    }
}
