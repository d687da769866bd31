/*
 * Describes a patient at the top of a patient → study → series → image tree. Create fills names,
 * sex, comments and UID and parses the birth date; IDNumber and OtherID are left unset.
 */
using System;
using System.Collections.Generic;


using System.Linq;



namespace Rallavik.Service.Domain.Features.XRay;

public class XRayPatient
{
    public string FirstName { get; set; }
    public string LastName { get; set; }
    public string IDNumber { get; set; }
    public string Sex { get; set; }
    public DateTime BirthDate { get; set; }
    public string OtherID { get; set; }
    public string Comments { get; set; }

    public string UID { get; set; }
    public IEnumerable<XRayStudy> Studies { get; set; }

    /// <summary>
    /// Studies starts empty rather than null, so it can be enumerated before AddStudies is called.
    /// </summary>
    public XRayPatient()
    {
        Studies = Enumerable.Empty<XRayStudy>();
    }

    public static XRayPatient Create(
        string uID,
        string firstName,
        string lastName,
        string sex,
        string birthDate,
        string comments)
    {
        XRayPatient xRayPatient = new XRayPatient();

        xRayPatient.UID = uID;
        xRayPatient.FirstName = firstName;
        xRayPatient.LastName = lastName;
        xRayPatient.Sex = sex;
        xRayPatient.Comments = comments;

        // DateTime.Parse follows the current culture and throws FormatException on text it cannot
        // read. A null or empty value leaves BirthDate at DateTime.MinValue.
        if (!string.IsNullOrEmpty(birthDate))
        {
            xRayPatient.BirthDate = DateTime.Parse(birthDate);
        }

        return xRayPatient;
    }

    /// <summary>
    /// Replaces any earlier studies instead of appending, and keeps the caller's sequence as it is.
    /// </summary>
    public void AddStudies(IEnumerable<XRayStudy> studies)
    {
        this.Studies = studies;
    }
}
