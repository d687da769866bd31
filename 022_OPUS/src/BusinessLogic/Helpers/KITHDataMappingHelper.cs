/*
 * Pulls identifiers and names of organisations, departments, persons and patients out of an XML
 * message held in an XDocument, and lays copy recipients out as DataTable rows. Most methods pick
 * Inst elements, or their Dept and HCPerson children, by comparing the name of the element two or
 * three levels above them with type.ToString(), so one ServType value selects which part of the
 * message is read. Where several elements match, each loop overwrites its result, so the last
 * match in document order wins. The methods share no state and can be called in any order, but
 * they differ in how they handle a null document or missing elements.
 */
using System;
using System.Linq;
using System.Xml.Linq;
using System.Data;

namespace OPUS.BusinessLogic.Helpers
{
    public class KITHDataMappingHelper
    {
        /// <summary>
        /// Returns the Id text of the last matching Inst. It returns an empty string when nothing
        /// matches, when xml is null, or when the query throws, for example when an Inst is the
        /// root and has no grandparent.
        /// </summary>
        public string GetOrganisationNumberFromXml(XDocument xml, ServType type)
        {
            if (xml == null)
            {
                return string.Empty;
            }

            string OrganisationNumber = "";

            try
            {
                // The string compared with Name converts to an XName with no namespace, so
                // elements that sit in a namespace never match.
                var query = from o in xml.Descendants("Inst")
                            let id = o.Element("Id")
                            where id != null && o.Parent.Parent.Name == type.ToString()
                            select new
                            {
                                orgNumber = (string)o.Element("Id") ?? ""
                            };

                foreach (var item in query)
                {
                    OrganisationNumber = item.orgNumber;
                }

                return OrganisationNumber;
            }
            catch (Exception ex)
            {
                return string.Empty;
            }

        }



        /// <summary>
        /// Returns [HCPerson Id, HCPerson TypeId V] for the last Inst that has an HCPerson under
        /// the chosen grandparent, and both entries stay null if none matches. An HCPerson without
        /// a TypeId element makes the query throw NullReferenceException, while a missing V
        /// attribute or Id gives an empty string.
        /// </summary>
        public string[] GetEmployeeIDFromXml(XDocument xml, ServType type)
        {
            if (xml == null)
            {
                throw new NullReferenceException("xml is null");
            }

            string[] EmployeeID = new string[2];
            var query = from h in xml.Descendants("Inst")
                        let hcpers = h.Element("HCPerson")
                        where hcpers != null && h.Parent.Parent.Name == type.ToString()
                        select new
                        {
                            PersonId = ((string)h.Element("HCPerson").Element("Id") ?? ""),
                            PersonTypeId = ((string)h.Element("HCPerson").Element("TypeId").Attribute("V") ?? "")
                        };
            foreach (var item in query)
            {
                EmployeeID[0] = item.PersonId;
                EmployeeID[1] = item.PersonTypeId;
            }

            return EmployeeID;
        }



        /// <summary>
        /// Follows the same pattern as GetEmployeeIDFromXml but reads the Dept child, returning
        /// [Dept Id, Dept TypeId V] with nulls when nothing matches.
        /// </summary>
        public string[] GetDepartmentNumberFromXml(XDocument xml, ServType type)
        {
            if (xml == null)
            {
                throw new NullReferenceException("xml is null");
            }

            string[] OrganisationDepartment = new string[2];
            try
            {
                var query = from i in xml.Descendants("Inst")
                            let dept = i.Element("Dept")
                            where dept != null && i.Parent.Parent.Name == type.ToString()
                            select new
                            {
                                DepartmentId = ((string)i.Element("Dept").Element("Id") ?? ""),
                                DepartmentTypeId = ((string)i.Element("Dept").Element("TypeId").Attribute("V") ?? "")
                            };

                foreach (var item in query)
                {
                    OrganisationDepartment[0] = item.DepartmentId;
                    OrganisationDepartment[1] = item.DepartmentTypeId;
                }


                return OrganisationDepartment;
            }
            catch (NullReferenceException nullEx)
            {
                // A NullReferenceException from the query, such as one caused by a Dept with no
                // TypeId, is raised again as a new NullReferenceException without the original
                // message or stack trace.
                throw new NullReferenceException();
            }
        }




        /// <summary>
        /// Returns [person name, institution name, department name], the same index layout as
        /// GetSenderNameAndSenderTopOrganisationFromXml, and each entry stays null when its query
        /// finds nothing. xml must not be null, because Descendants is called on it directly.
        /// </summary>
        public string[] GetReceiverNameAndReceiverTopOrganisationFromXml(XDocument xml, ServType type)
        {
            string[] receiverInfo = new string[3];
            // The institution name comes from any Inst that has an Id, and a missing Name gives an
            // empty string.
            var query1 = from r in xml.Descendants("Inst")
                         let id = r.Element("Id")
                         where id != null && r.Parent.Parent.Name == type.ToString()
                         select new
                         {
                             OrganisationName = ((string)r.Element("Name") ?? "")
                         };
            foreach (var item in query1)
            {
                receiverInfo[1] = item.OrganisationName;
            }


            var query2 = from i in xml.Descendants("Inst")
                         let dept = i.Element("Dept")
                         where dept != null && i.Parent.Parent.Name == type.ToString()
                         select new
                         {
                             DepartmentName = ((string)i.Element("Dept").Element("Name") ?? "")
                         };
            foreach (var item in query2)
            {
                receiverInfo[2] = item.DepartmentName;
            }


            var query3 = from h in xml.Descendants("Inst")
                         let hcpers = h.Element("HCPerson")
                         where hcpers != null && h.Parent.Parent.Name == type.ToString()
                         select new
                         {
                             PersonName = ((string)h.Element("HCPerson").Element("Name") ?? "")
                         };
            foreach (var item in query3)
            {
                receiverInfo[0] = item.PersonName;
            }

            return receiverInfo;
        }




        /// <summary>
        /// Fills the same [person, institution, department] layout as the receiver method, but
        /// selects Dept and HCPerson elements directly and checks their great-grandparent. When
        /// Dept and HCPerson sit directly under Inst, this reaches the same type element as the
        /// Inst grandparent check.
        /// </summary>
        public string[] GetSenderNameAndSenderTopOrganisationFromXml(XDocument xml, ServType type)
        {
            string[] senderInfo = new string[3];
            var query1 = from o in xml.Descendants("Inst")
                         let id = o.Element("Id")
                         where id != null && o.Parent.Parent.Name == type.ToString()
                         select new
                         {
                             OrganisationName = ((string)o.Element("Name") ?? "")
                         };


            foreach (var item in query1)
            {
                senderInfo[1] = item.OrganisationName;
            }

            var query2 = from d in xml.Descendants("Dept")
                         let Id = d.Element("Id")
                         where Id != null && d.Parent.Parent.Parent.Name == type.ToString()
                         select new
                         {
                             DepartmentName = ((string)d.Element("Name") ?? "")
                         };

            foreach (var item in query2)
            {
                senderInfo[2] = item.DepartmentName;
            }



            // Unlike the other queries, this one reads Name through Value, so an HCPerson with an
            // Id but no Name throws NullReferenceException instead of yielding an empty string.
            var query3 = from r in xml.Descendants("HCPerson")
                         let Id = r.Element("Id")
                         where Id != null && r.Parent.Parent.Parent.Name == type.ToString()
                         select r.Element("Name").Value.ToString();


            foreach (var item in query3)
            {
                senderInfo[0] = item;
            }

            return senderInfo;

        }



        /// <summary>
        /// Returns [birth date, remainder of OffId] for the last Patient, or null when xml is null.
        /// Both slots stay null for an id type other than FNR, HNR or DNR, or when no Patient
        /// exists.
        /// </summary>
        public string[] GetCustomerNumberFromXml(XDocument xml)
        {
            if (xml == null)
            {
                return null;
            }

            string[] customerInfo = new string[2];
            string PersONR = "";
            string DateOfBirth = "";
            string typeOff = "";
            // Takes the TypeOffId V attribute of the last Patient, and a Patient with no TypeOffId
            // element throws here.
            foreach (string xx in xml.Descendants("Patient").Select(p => (string)p.Element("TypeOffId").Attribute("V")).ToList())
            {
                typeOff = xx;
            }

            switch (typeOff)
            {
                case "FNR":
                    foreach (string x in xml.Descendants("Patient").Select(p => (string)p.Element("OffId") ?? "").ToList())
                    {
                        PersONR = x;
                    }

                    string PersONRAfterCalc = "";
                    string DOB = "";
                    // OffId is read as DDMMYY followed by the rest and rewritten as 19YY-MM-DD
                    // with a fixed century. For example, "01028012345" gives "1980-02-01" and
                    // "12345". An OffId shorter than six characters makes Substring throw
                    // ArgumentOutOfRangeException.
                    PersONRAfterCalc = "19" + PersONR.Substring(4, 2) + "-";
                    PersONRAfterCalc = PersONRAfterCalc + PersONR.Substring(2, 2) + "-";
                    PersONRAfterCalc += PersONR.Substring(0, 2);
                    customerInfo[0] = PersONRAfterCalc;
                    DOB = PersONR.Substring(6);
                    customerInfo[1] = DOB;
                    break;
                case "HNR":
                case "DNR":
                    // Any failure while reading OffId or DateOfBirth, such as a missing
                    // DateOfBirth element, is swallowed, leaving whatever was read before it or
                    // the empty-string defaults.
                    try
                    {
                        foreach (string x in xml.Descendants("Patient").Select(p => (string)p.Element("OffId") ?? "").ToList())
                        {
                            PersONR = x;
                        }

                        foreach (string x in xml.Descendants("Patient").Select(p => (string)p.Element("DateOfBirth").Attribute("V") ?? "").ToList())
                        {
                            DateOfBirth = x;
                        }
                    }
                    catch { }

                    // An explicit DateOfBirth is used exactly as given, without reformatting, and
                    // skips the digit adjustment below.
                    if (!string.IsNullOrEmpty(DateOfBirth))
                    {
                        customerInfo[0] = DateOfBirth;
                        customerInfo[1] = PersONR.Substring(6);
                        return customerInfo;
                    }
                    // Otherwise 4 is subtracted from the first digit (DNR) or the third digit
                    // (HNR) of OffId before the same reformatting. For example, DNR "41028012345"
                    // becomes "01028012345" and then "1980-02-01". int.Parse throws if that
                    // character is not a digit.
                    switch (typeOff)
                    {
                        case "DNR":
                            int day = int.Parse(PersONR[0].ToString()) - 4;
                            PersONR = PersONR.Remove(0, 1);
                            PersONR = PersONR.Insert(0, day.ToString());
                            break;
                        case "HNR":
                            int month = int.Parse(PersONR[2].ToString()) - 4;
                            PersONR = PersONR.Remove(2, 1);
                            PersONR = PersONR.Insert(2, month.ToString());
                            break;
                    }

                    // PersONRAfterCalc and DOB are declared in the FNR section, but a switch block
                    // shares one scope, so they are usable here and are assigned afresh before
                    // use.
                    PersONRAfterCalc = "19" + PersONR.Substring(4, 2) + "-";
                    PersONRAfterCalc = PersONRAfterCalc + PersONR.Substring(2, 2) + "-";
                    PersONRAfterCalc += PersONR.Substring(0, 2);
                    customerInfo[0] = PersONRAfterCalc;
                    DOB = PersONR.Substring(6);
                    customerInfo[1] = DOB;
                    break;

            }


            return customerInfo;
        }


        /// <summary>
        /// Builds one row per HCP element whose direct parent is CopyDest. The three ActorID
        /// columns are always filled with 0, and the Rows.Add argument order must match the column
        /// order declared above.
        /// </summary>
        public DataTable GetCopyReceverIdFromXml(XDocument xml)
        {
            DataTable copyReceverIdTable = new DataTable();
            copyReceverIdTable.Columns.Add("EnterpriseOrgNo", typeof(string));
            copyReceverIdTable.Columns.Add("EnterpriseActorID", typeof(Int32));
            copyReceverIdTable.Columns.Add("BusinessId", typeof(string));
            copyReceverIdTable.Columns.Add("BusinessTypeOfId", typeof(string));
            copyReceverIdTable.Columns.Add("BusinessActorID", typeof(Int32));
            copyReceverIdTable.Columns.Add("Employee", typeof(string));
            copyReceverIdTable.Columns.Add("EmployeeTypeOfId", typeof(string));
            copyReceverIdTable.Columns.Add("EmployeeActorID", typeof(Int32));
            copyReceverIdTable.Columns.Add("EnterpriseName", typeof(string));
            copyReceverIdTable.Columns.Add("BusinessName", typeof(string));
            copyReceverIdTable.Columns.Add("EmployeeName", typeof(string));

            // Inst Id and Name fall back to an empty string, but a missing Inst throws. An absent
            // Dept or HCPerson gives empty strings, while one that is present must have Id, Name
            // and TypeId with V, or the Value reads throw NullReferenceException.
            foreach (var item in xml.Descendants("HCP").Where(c => c.Parent.Name == "CopyDest").Select(c => new
            {
                EnterpriseID = (string)c.Element("Inst").Element("Id") ?? "",
                EnterpriseName = (string)c.Element("Inst").Element("Name") ?? "",
                BusinessID = c.Element("Inst").Element("Dept") != null ? c.Element("Inst").Element("Dept").Element("Id").Value : string.Empty,
                BusinessName = c.Element("Inst").Element("Dept") != null ? c.Element("Inst").Element("Dept").Element("Name").Value : string.Empty,
                BusinessTypeID = c.Element("Inst").Element("Dept") != null ? c.Element("Inst").Element("Dept").Element("TypeId").Attribute("V").Value : string.Empty,
                EmployeeID = c.Element("Inst").Element("HCPerson") != null ? c.Element("Inst").Element("HCPerson").Element("Id").Value : string.Empty,
                EmployeeName = c.Element("Inst").Element("HCPerson") != null ? c.Element("Inst").Element("HCPerson").Element("Name").Value : string.Empty,
                EmployeeTypeID = c.Element("Inst").Element("HCPerson") != null ? c.Element("Inst").Element("HCPerson").Element("TypeId").Attribute("V").Value : string.Empty
            }))
            {
                copyReceverIdTable.Rows.Add(item.EnterpriseID, 0, item.BusinessID, item.BusinessTypeID, 0, item.EmployeeID, item.EmployeeTypeID, 0, item.EnterpriseName, item.BusinessName, item.EmployeeName);
            }

            return copyReceverIdTable;
        }
    }
}
