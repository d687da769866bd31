using System;

namespace Rallavik.Online.OnlineBooking.Model.Permissions
{
    [Serializable]
    public enum ArrivalRegistrationSettings
    {
        /// <summary>
        /// Starts at 1 and the rest follow by position, so Password is 3. Inserting a member in the
        /// middle renumbers every later setting.
        /// </summary>
        ButtonPressDelay = 1,
        GreetingTime,
        /// <summary>
        /// Access password to leave the arrival registration screen
        /// </summary>
        Password,
        /// <summary>
        /// Access code to leave the arrival registration screen
        /// </summary>
        ExitCode,
        /// <summary>
        /// Path to the background image displayed at the registration screen 
        /// </summary>
        BackgroundImage,
        /// <summary>
        /// Native language greeting text at the registration screen
        /// </summary>
        NativeGreetingText,
        /// <summary>
        /// Native language none appointment text 
        /// </summary>
        NativeNoneAppointmentText,
        /// <summary>
        /// Native language patient can not be found text
        /// </summary>
        NativeCanNotFindPatient,
        /// <summary>
        /// English greeting text at the registration screen
        /// </summary>
        EnglishGreetingText,
        /// <summary>
        /// English language none appointment text
        /// </summary>
        EnglishNoneAppointmentText,
        /// <summary>
        /// English language patient can not be found text
        /// </summary>
        EnglishCanNotFindPatient,
        /// <summary>
        /// Swedish greeting text at the registration screen
        /// </summary>
        SwedishGreetingText,
        /// <summary>
        /// Swedish language none appointment text
        /// </summary>
        SwedishNoneAppointmentText,
        /// <summary>
        /// Swedish language patient can not be found text
        /// </summary>
        SwedishCanNotFindPatient,
        /// <summary>
        /// ImagePath sits between the Swedish texts and the PatientFound entries; moving it would
        /// shift the later values.
        /// </summary>
        ImagePath,
        /// <summary>
        /// Native patient found message
        /// </summary>
        NativePatientFound,
        /// <summary>
        /// English patient found message
        /// </summary>
        EnglishPatientFound,
        /// <summary>
        /// Swedish patient found message
        /// </summary>
        SwedishPatientFound
    }
}
