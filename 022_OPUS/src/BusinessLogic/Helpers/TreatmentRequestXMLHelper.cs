/*
 * Builds a TreatmentRequest XML message and reads its four sections back as string arrays.
 * GenerateXML writes PatientData, TreatmentRequestData, Sender and Receiver under a
 * TreatmentRequest root. Each Retrieve method reads one of those sections by element name and puts
 * the child values into array slots in the same order they are written. Every method catches all
 * exceptions and returns null instead, so callers must check for null. A missing child element
 * reads as an empty string, while a missing section leaves the array slots null.
 */
using OPUS.BusinessLogic.Attributes;
using OPUS.BusinessLogic.Entities;
using System;
using System.Linq;
using System.Xml.Linq;

namespace OPUS.BusinessLogic.Helpers
{
    [Helper]
    public class TreatmentRequestXMLHelper
    {
        #region Generate XML

        /// <summary>
        /// Generates the XML.
        /// </summary>
        /// <param name="_tr">The _tr.</param>
        /// <returns></returns>
        internal string GenerateXML(TreatmentRequest _tr)
        {

            // Any failure inside the build, such as a null Sender or MsgHeaderInfo or an empty
            // recipient list, is caught below and becomes a null result.
            try
            {
                // Only the first entry of MessageOriginalRecipients fills the Receiver section.
                // The Sender's InstID, DeptID and PersonID come from the request's Enterprise_ID,
                // Business_ID and Employee_ID, not from the Sender object. String properties that
                // are null produce empty elements, since XElement ignores null content.
                XElement doc = new XDocument(
                    new XComment("Opus TreatmentRequest default format"),
                    new XElement("TreatmentRequest",
                        new XElement("PatientData",
                            new XElement("PatientID", _tr.Customer_ID.ToString()),
                            new XElement("PatientName", _tr.PatientName),
                            new XElement("PatientSSN", _tr.PatientSSN),
                            new XElement("PatientStreetAddress", _tr.PatientStreetAddress),
                            new XElement("PatientZip", _tr.PatientZip),
                            new XElement("PatientCity", _tr.PatientCity),
                            new XElement("PatientPhone", _tr.PatientPhone),
                            new XElement("PatientMobile", _tr.PatientMobile)
                        ),new XElement("TreatmentRequestData",
                            new XElement("HealthHistory", _tr.HealthHistory),
                            new XElement("Status", _tr.Status),
                            new XElement("Diagnosis", _tr.Diagnosis),
                            new XElement("Treatment", _tr.Treatment),
                            new XElement("Teacher", _tr.Teacher)
                        ),new XElement("Sender",
                            new XElement("InstName", _tr.Sender.InstName),
                            new XElement("InstID", _tr.Enterprise_ID.ToString()),
                            new XElement("DeptName", _tr.Sender.DepartmentName),
                            new XElement("DeptID", _tr.Business_ID.ToString()),
                            new XElement("PersonName", _tr.Sender.PersonName),
                            new XElement("PersonID", _tr.Employee_ID.ToString())
                        ),new XElement("Receiver",
                            new XElement("InstName", _tr.MsgHeaderInfo.MessageOriginalRecipients[0].InstName),
                            new XElement("InstID", _tr.MsgHeaderInfo.MessageOriginalRecipients[0].InstID),
                            new XElement("DeptName", _tr.MsgHeaderInfo.MessageOriginalRecipients[0].DepartmentName),
                            new XElement("DeptID", _tr.MsgHeaderInfo.MessageOriginalRecipients[0].DepartmentActorId),
                            new XElement("PersonName", _tr.MsgHeaderInfo.MessageOriginalRecipients[0].PersonName),
                            new XElement("PersonID", _tr.MsgHeaderInfo.MessageOriginalRecipients[0].PersonId)
                        )
                    )
                ).Root;
                // ToString on the root element gives indented XML for TreatmentRequest only; the
                // XComment is a sibling node under the XDocument and so is not part of the
                // returned text.
                return doc.ToString();
            }
            catch (Exception e)
            {
                // The exception is discarded, so a null return is the only sign of failure.
                return null;
            }

        }


        #endregion

        #region Retrieve Patient from XML
        /// <summary>
        /// Retrieves the patient from XML.
        /// </summary>
        /// <param name="xdoc">The xdoc.</param>
        /// <returns></returns>
        internal string[] RetrievePatientFromXML(XDocument xdoc)
        {
            // Slots: 0 PatientID, 1 PatientName, 2 PatientSSN, 3 PatientStreetAddress, 4
            // PatientZip, 5 PatientCity, 6 PatientPhone, 7 PatientMobile, matching the order
            // GenerateXML writes them.
            string[] result = new string[8];

            // A null xdoc throws inside this block and is turned into a null return by the catch.
            try
            {
                // Descendants finds PatientData at any depth. If there are several, each pass
                // overwrites the slots so the last one wins; if there are none, every slot stays
                // null.
                foreach (var patient in
                    from el in xdoc.Descendants("PatientData")
                    select new
                    {
                        // Casting a missing XElement to string gives null, which ?? turns into an
                        // empty string; an element that is present but empty also yields an empty
                        // string.
                        PatientID = (string)el.Element("PatientID") ?? "",
                        PatientName = (string)el.Element("PatientName") ?? "",
                        PatientSSN = (string)el.Element("PatientSSN") ?? "",
                        PatientStreetAddress = (string)el.Element("PatientStreetAddress") ?? "",
                        PatientZip = (string)el.Element("PatientZip") ?? "",
                        PatientCity = (string)el.Element("PatientCity") ?? "",
                        PatientPhone = (string)el.Element("PatientPhone") ?? "",
                        PatientMobile = (string)el.Element("PatientMobile") ?? ""
                    })
                {
                    result[0] = patient.PatientID;
                    result[1] = patient.PatientName;
                    result[2] = patient.PatientSSN;
                    result[3] = patient.PatientStreetAddress;
                    result[4] = patient.PatientZip;
                    result[5] = patient.PatientCity;
                    result[6] = patient.PatientPhone;
                    result[7] = patient.PatientMobile;
                }

                return result;
            }
            catch (Exception e)
            {
                return null;
            }
        } 
        #endregion

        #region Retrieve TreatmentRequest from XML
        /// <summary>
        /// Retrieves the treatment request from XML.
        /// </summary>
        /// <param name="xdoc">The xdoc.</param>
        /// <returns></returns>
        internal string[] RetrieveTreatmentRequestFromXML(XDocument xdoc)
        {
            // Slots: 0 HealthHistory, 1 Status, 2 Diagnosis, 3 Treatment, 4 Teacher.
            string[] result = new string[5];

            try
            {
                // Same rules as the patient reader: the last TreatmentRequestData wins, and no
                // match leaves all five slots null.
                foreach (var treatmentRequest in
                    from el in xdoc.Descendants("TreatmentRequestData")
                    select new
                    {
                        HealthHistory = (string)el.Element("HealthHistory") ?? "",
                        Status = (string)el.Element("Status") ?? "",
                        Diagnosis = (string)el.Element("Diagnosis") ?? "",
                        Treatment = (string)el.Element("Treatment") ?? "",
                        Teacher = (string)el.Element("Teacher") ?? ""
                    })
                {
                    result[0] = treatmentRequest.HealthHistory;
                    result[1] = treatmentRequest.Status;
                    result[2] = treatmentRequest.Diagnosis;
                    result[3] = treatmentRequest.Treatment;
                    result[4] = treatmentRequest.Teacher;
                }

                return result;
            }
            catch (Exception e)
            {
                return null;
            }

        }
        #endregion

        #region Retrieve Sender from XML
        /// <summary>
        /// Retrieves the sender from XML.
        /// </summary>
        /// <param name="xdoc">The xdoc.</param>
        /// <returns></returns>
        internal string[] RetrieveSenderFromXML(XDocument xdoc)
        {
            // Slots: 0 InstName, 1 InstID, 2 DeptName, 3 DeptID, 4 PersonName, 5 PersonID. In XML
            // from GenerateXML, InstID, DeptID and PersonID hold the enterprise, business and
            // employee IDs.
            string[] result = new string[6];

            try
            {
                // Matching is by local name with no namespace, so a Sender element in an XML
                // namespace would not be found.
                foreach (var sender in
                    from el in xdoc.Descendants("Sender")
                    select new
                    {
                        InstName = (string)el.Element("InstName") ?? "",
                        InstID = (string)el.Element("InstID") ?? "",
                        DeptName = (string)el.Element("DeptName") ?? "",
                        DeptID = (string)el.Element("DeptID") ?? "",
                        PersonName = (string)el.Element("PersonName") ?? "",
                        PersonID = (string)el.Element("PersonID") ?? ""
                    })
                {
                    result[0] = sender.InstName;
                    result[1] = sender.InstID;
                    result[2] = sender.DeptName;
                    result[3] = sender.DeptID;
                    result[4] = sender.PersonName;
                    result[5] = sender.PersonID;
                }

                return result;
            }
            catch (Exception e)
            {
                return null;
            }
        } 
        #endregion

        #region Retrieve Receiver from XML
        /// <summary>
        /// Retrieves the receiver from XML.
        /// </summary>
        /// <param name="xdoc">The xdoc.</param>
        /// <returns></returns>
        internal string[] RetrieveReceiverFromXML(XDocument xdoc)
        {
            // Same six-slot layout as the sender reader; in XML from GenerateXML the values come
            // from the first original recipient.
            string[] result = new string[6];

            try
            {
                // If Receiver appears more than once, the values of the last one are returned.
                foreach (var receiver in
                    from el in xdoc.Descendants("Receiver")
                    select new
                    {
                        InstName = (string)el.Element("InstName") ?? "",
                        InstID = (string)el.Element("InstID") ?? "",
                        DeptName = (string)el.Element("DeptName") ?? "",
                        DeptID = (string)el.Element("DeptID") ?? "",
                        PersonName = (string)el.Element("PersonName") ?? "",
                        PersonID = (string)el.Element("PersonID") ?? ""
                    })
                {
                    result[0] = receiver.InstName;
                    result[1] = receiver.InstID;
                    result[2] = receiver.DeptName;
                    result[3] = receiver.DeptID;
                    result[4] = receiver.PersonName;
                    result[5] = receiver.PersonID;
                }

                return result;
            }
            catch (Exception e)
            {
                // As in the other readers, null here means an exception was swallowed, not that
                // the section was absent.
                return null;
            }
        } 
        #endregion
    }
}
