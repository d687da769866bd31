namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// FiPatientActor.PatientClass (tinyint) of a Finnish patient, as the desktop program codes it
    /// (0 none, 1 not insured, 2 insured, 3 front veteran): a patient of the public insurance is 2.
    /// </summary>
    internal enum PatientClass : byte
    {
        Public = 2
    }
}
