// 022's InternetBookingPatientInfoAccessor (a row of InternetBookingPatientRegistration, which the online booking fills:
// PatientId, Name, Surname, Email, MobileNr, Address1, Address2, PostalCode, City, made into the registration of the
// clinic's country) and 056's frmOPUS (the registry card it updates, the search it asks with). The personal number is the
// PatientId without separators; the sex is read from it as each country's number carries it (ISO 5218 numbers, as the
// patient's Sex column holds them: 1 man, 2 woman, 0 not known).
using System;
using System.Data;

namespace OPUS.BusinessLogic.Entities
{
    public abstract class InternetPatientRegistration
    {
        protected InternetPatientRegistration(DataRow row)
        {
            PatientId = Text(row, "PatientId");
            Name = Text(row, "Name");
            LastName = Text(row, "Surname");
            Email = Text(row, "Email");
            MobileNr = Text(row, "MobileNr");
            Address1 = Text(row, "Address1");
            Address2 = Text(row, "Address2");
            PostalCode = Text(row, "PostalCode");
            City = Text(row, "City");
        }

        public string PatientId { get; private set; }
        public string Name { get; private set; }
        public string LastName { get; private set; }
        public string Email { get; private set; }
        public string MobileNr { get; private set; }
        public string Address1 { get; private set; }
        public string Address2 { get; private set; }
        public string PostalCode { get; private set; }
        public string City { get; private set; }

        public string PersonalNumber
        {
            get { return PatientId.Replace("-", "").Replace(" ", ""); }
        }

        public Sex Gender
        {
            get
            {
                int digit = SexDigitIndex();
                if (digit < 0 || digit >= PersonalNumber.Length || !char.IsDigit(PersonalNumber[digit]))
                    return Sex.NotKnown;
                return (PersonalNumber[digit] - '0') % 2 == 1 ? Sex.Male : Sex.Female;
            }
        }

        /// <summary>The position in PersonalNumber of the digit whose oddness tells a man.</summary>
        protected abstract int SexDigitIndex();

        private static string Text(DataRow row, string column)
        {
            return row.Table.Columns.Contains(column) && row[column] != DBNull.Value ? row[column].ToString() : "";
        }
    }

    /// <summary>Norway: DDMMYY + individual number (3) + control digits (2); the individual number's last digit.</summary>
    public class InternetPatientRegistrationNorway : InternetPatientRegistration
    {
        public InternetPatientRegistrationNorway(DataRow row) : base(row) { }

        protected override int SexDigitIndex()
        {
            return 8;
        }
    }

    /// <summary>Sweden: [YY]YYMMDD + birth number (3) + control digit; the birth number's last digit.</summary>
    public class InternetPatientRegistrationSwedish : InternetPatientRegistration
    {
        public InternetPatientRegistrationSwedish(DataRow row) : base(row) { }

        protected override int SexDigitIndex()
        {
            return PersonalNumber.Length - 2;
        }
    }

    /// <summary>Finland: DDMMYY + century sign + individual number (3) + control character; the individual number's last digit.</summary>
    public class InternetPatientRegistrationFinland : InternetPatientRegistration
    {
        public InternetPatientRegistrationFinland(DataRow row) : base(row) { }

        protected override int SexDigitIndex()
        {
            return PersonalNumber.Length - 2;
        }
    }

    /// <summary>What 056's frmOPUS knows of the active patient when it asks for the patient's internet registration.</summary>
    public class InternetPatientSearchCriteria
    {
        public DateTime BirthDate { get; set; }
        public string ExtraDigits { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string Email { get; set; }
        public string Address1 { get; set; }
        public string Address2 { get; set; }
        public string PostalCode { get; set; }
        public string MobilePhoneNumber { get; set; }
        public string DisplayedPersonalNumber { get; set; }
    }
}
