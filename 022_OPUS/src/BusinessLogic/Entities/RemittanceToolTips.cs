/*
 * Builds the plain-text tooltips that describe the sender and the receiver of a remittance,
 * working from either a Remittance or a RemittanceResponse. The two public methods read
 * RemittanceInfo through private accessors that forward to whichever source object was given. They
 * replace missing ids and names with placeholder text and pick a layout from GetMessageAddressing.
 * They then pass the prepared values to an OK or not-OK line builder, chosen by the source's
 * IsSenderInfoOK or IsRecieverInfoOK flag. For incoming messages the receiver tooltip adds a
 * section on where the message was connected, which may query the database for department and
 * employee names.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Holds no state beyond the single source object, and every Get...Description call rebuilds
    /// its text from the source's current values.
    /// </summary>
    public class RemittanceToolTips
    {
        /// <summary>
        /// Only one of these two fields is set, by whichever constructor was used. Every accessor
        /// below tests _remittance first and falls back to _remittanceResponse, so the constructor
        /// argument must not be null or the fallback dereferences a null field.
        /// </summary>
        private Remittance _remittance;
        private RemittanceResponse _remittanceResponse;

        public RemittanceToolTips(RemittanceResponse remittanceResponse)
        {
            _remittanceResponse = remittanceResponse;
        }

        public RemittanceToolTips(Remittance remittance)
        {
            _remittance = remittance;
        }

        /// <summary>
        /// Each accessor forwards to the member of the same name on the wrapped object, so the
        /// tooltip methods below are the same for both source types. RemittanceInfo is read again
        /// on every use and is not cached.
        /// </summary>
        private RemittanceInfo RemittanceInfo
        {
            get { return _remittance != null ? _remittance.RemittanceInfo : _remittanceResponse.RemittanceInfo; }
        }

        private bool IsRecieverInfoOK
        {
            get { return _remittance != null ? _remittance.IsRecieverInfoOK : _remittanceResponse.IsRecieverInfoOK; }
        }

        private bool IsSenderInfoOK
        {
            get { return _remittance != null ? _remittance.IsSenderInfoOK : _remittanceResponse.IsSenderInfoOK; }
        }

        private string MissingHerIdReplacement()
        {
            return _remittance != null ? _remittance.MissingHerIdReplacement() : _remittanceResponse.MissingHerIdReplacement();
        }

        private bool IsKiMessage()
        {
            return _remittance != null ? _remittance.IsKiMessage() : _remittanceResponse.IsKiMessage();
        }

        private string FormattedReceiverId()
        {
            return _remittance != null ? _remittance.FormattedReceiverId() : _remittanceResponse.FormattedReceiverId();
        }

        private string FormattedSenderId()
        {
            return _remittance != null ? _remittance.FormattedSenderId() : _remittanceResponse.FormattedSenderId();
        }

        private MessageDirectionEnum MessageDirection
        {
            get { return _remittance != null ? _remittance.MessageDirection : _remittanceResponse.MessageDirection; }
        }

        private int Business_ID
        {
            get { return _remittance != null ? _remittance.Business_ID : _remittanceResponse.Business_ID; }
        }

        private int Employee_ID
        {
            get { return _remittance != null ? _remittance.Employee_ID : _remittanceResponse.Employee_ID; }
        }

        private string ReceiverEmployeeNo
        {
            get { return _remittance != null ? _remittance.ReceiverEmployeeNo : _remittanceResponse.ReceiverEmployeeNo; }
        }

        private string ReceiverName
        {
            get { return _remittance != null ? _remittance.ReceiverName : _remittanceResponse.ReceiverName; }
        }

        /// <summary>
        /// Missing values are replaced before layout. An empty DepartmentHerId becomes the source's
        /// MissingHerIdReplacement(), and an empty department or referring-treater name becomes the
        /// name-missing message. The emptiness test on the treater name looks at
        /// ReferringTreaterName even for KI messages, where ReferingTreaterKiName is what gets
        /// shown.
        /// </summary>
        public string GetSenderInformationDescription()
        {
            // The checks use IsNullOrEmpty, so a HerId or name made only of spaces is shown as it
            // is and is not replaced.
            string deptId = string.IsNullOrEmpty(RemittanceInfo.DepartmentHerId) ? MissingHerIdReplacement() : RemittanceInfo.DepartmentHerId;
            string deptName = string.IsNullOrEmpty(RemittanceInfo.DepartmentName) ? Resources.strNameIsMissingMessage : RemittanceInfo.DepartmentName;
            string personId = FormattedSenderId();
            string personName = string.IsNullOrEmpty(RemittanceInfo.ReferringTreaterName)
                ? Resources.strNameIsMissingMessage
                : IsKiMessage() ? RemittanceInfo.ReferingTreaterKiName : RemittanceInfo.ReferringTreaterName;
            string respTreater = string.IsNullOrEmpty(RemittanceInfo.FastLegeName) ? Resources.RemResp_RespTreaterNotSpecifiedMessage : RemittanceInfo.FastLegeName;
            // Computed once and passed down, so the layout depends on TbaHelper.UseTba() at the
            // moment the tooltip is built.
            MessageAddressing addressing = GetMessageAddressing(RemittanceInfo.IsService);
            string serviceHerIdNumber = RemittanceInfo.ServiceHerIdNumber;
            string serviceName = RemittanceInfo.ServiceName;
            string instNumber = RemittanceInfo.InstNumber;
            string instName = RemittanceInfo.InstName;
            bool printTreater = false;

            StringBuilder description = new StringBuilder();
            // The flag picks the header line and, in the default layout, whether empty parts are
            // suppressed. The Private and Service layouts are the same in both builders.
            if (IsSenderInfoOK)
            {
                StringBuilder lines = GetTooltipLinesSenderOK(addressing, personName, personId, deptName, deptId, respTreater, serviceHerIdNumber, serviceName, instNumber, instName, printTreater);
                description.AppendLine(lines.ToString());
            }
            else
            {
                StringBuilder lines = GetTooltipLinesSenderNotOK(addressing, personName, personId, deptName, deptId, respTreater, serviceHerIdNumber, serviceName, instNumber, instName, printTreater);
                description.AppendLine(lines.ToString());
            }
            // The builder's text already ends with a line break, and AppendLine adds one more, so
            // the returned string ends with an extra line break.
            return description.ToString();
        }

        /// <summary>
        /// The Private layout lists organisation, department, the bare service label and treater.
        /// The Service layout shows the organisation and treater labels alone and fills in
        /// department and service. The default layout writes only what the raw RemittanceInfo
        /// holds: it drops the ", " after an empty institution number, and it shows the department
        /// and treater blocks only when their raw id or name is present.
        /// </summary>
        private StringBuilder GetTooltipLinesSenderOK(MessageAddressing addressing, string personName, string personId, string deptName, string deptId, string respTreater, string serviceHerIdNumber, string serviceName, string instNumber, string instName, bool printTreater)
        {
            StringBuilder tooltip = new StringBuilder();
            tooltip.AppendLine(Resources.RemittanceResponse_SenderInfoOK_True);
            tooltip.AppendLine("");
            string organisationLine = "";
            string departmentLine = "";
            string serviceLine = "";
            string treaterLine = "";

            switch (addressing)
            {
                case MessageAddressing.Private:
                    organisationLine = GetDescription(Resources.strOrganisation, instNumber, instName);
                    departmentLine = GetDescription(Resources.strDepartment, deptId, deptName);
                    serviceLine = Resources.strService;
                    treaterLine = GetDescription(Resources.strTreater, personId, personName);
                    tooltip = AddTooltipLines(tooltip, organisationLine, departmentLine, serviceLine, treaterLine);
                    return tooltip;
                case MessageAddressing.Service:
                    organisationLine = Resources.strOrganisation;
                    departmentLine = GetDescription(Resources.strDepartment, deptId, deptName);
                    serviceLine = GetDescription(Resources.strService, serviceHerIdNumber, serviceName);
                    treaterLine = Resources.strTreater;
                    tooltip = AddTooltipLines(tooltip, organisationLine, departmentLine, serviceLine, treaterLine);
                    return tooltip;
                default:
                    tooltip.Append(Resources.strOrganisation + " " + RemittanceInfo.InstNumber);
                    // Tested on the raw InstNumber. With InstNumber "" and InstName "Clinic", the
                    // line reads "<organisation label> Clinic" with no dangling comma.
                    if (!string.IsNullOrEmpty(RemittanceInfo.InstNumber))
                    {
                        tooltip.Append(", ");
                    }
                    tooltip.Append(RemittanceInfo.InstName + Environment.NewLine);
                    // The test uses the raw values, but the printed id and name are the
                    // substituted ones. With DepartmentHerId empty and DepartmentName "Lab", the
                    // line shows MissingHerIdReplacement(), then ", Lab" if that replacement is
                    // non-empty.
                    if (!string.IsNullOrEmpty(RemittanceInfo.DepartmentHerId) || !string.IsNullOrEmpty(RemittanceInfo.DepartmentName))
                    {
                        tooltip.AppendLine("");
                        tooltip.Append(Resources.strDepartment + " " + deptId);
                        if (!string.IsNullOrEmpty(deptId))
                        {
                            tooltip.Append(", ");
                        }
                        tooltip.Append(deptName + Environment.NewLine);
                    }
                    if (!string.IsNullOrEmpty(RemittanceInfo.ReferringTreaterId) || !string.IsNullOrEmpty(RemittanceInfo.ReferringTreaterName))
                    {
                        tooltip.AppendLine("");
                        // Unlike the department line, this one always writes ", ", even when
                        // personId is empty.
                        tooltip.AppendLine(Resources.strTreater + " " + personId + ", " + personName);
                    }
                    if (printTreater)
                    {
                        tooltip.AppendLine("");
                        tooltip.AppendLine(Resources.RemRespResp_Treater + " " + respTreater);
                    }
                    return tooltip;
            }
        }

        /// <summary>
        /// Same Private and Service layouts as the OK variant, under the not-OK header. The default
        /// layout prints organisation, department and treater every time, each joined with ", ", so
        /// empty parts keep their separator; an empty InstNumber gives "&lt;organisation label&gt;
        /// , &lt;name&gt;".
        /// </summary>
        private StringBuilder GetTooltipLinesSenderNotOK(MessageAddressing addressing, string personName, string personId, string deptName, string deptId, string respTreater, string serviceHerIdNumber, string serviceName, string instNumber, string instName, bool printTreater)
        {
            StringBuilder tooltip = new StringBuilder();
            tooltip.AppendLine(Resources.RemittanceResponse_SenderInfoOK_False);
            tooltip.AppendLine("");
            string organisationLine = "";
            string departmentLine = "";
            string serviceLine = "";
            string treaterLine = "";

            switch (addressing)
            {
                case MessageAddressing.Private:
                    organisationLine = GetDescription(Resources.strOrganisation, instNumber, instName);
                    departmentLine = GetDescription(Resources.strDepartment, deptId, deptName);
                    serviceLine = Resources.strService;
                    treaterLine = GetDescription(Resources.strTreater, personId, personName);
                    tooltip = AddTooltipLines(tooltip, organisationLine, departmentLine, serviceLine, treaterLine);
                    return tooltip;
                case MessageAddressing.Service:
                    organisationLine = Resources.strOrganisation;
                    departmentLine = GetDescription(Resources.strDepartment, deptId, deptName);
                    serviceLine = GetDescription(Resources.strService, serviceHerIdNumber, serviceName);
                    treaterLine = Resources.strTreater;
                    tooltip = AddTooltipLines(tooltip, organisationLine, departmentLine, serviceLine, treaterLine);
                    return tooltip;
                default:
                    tooltip.AppendLine(Resources.strOrganisation + " " + RemittanceInfo.InstNumber + ", " + RemittanceInfo.InstName);
                    tooltip.AppendLine("");
                    tooltip.AppendLine(Resources.strDepartment + " " + deptId + ", " + deptName);
                    tooltip.AppendLine("");
                    tooltip.AppendLine(Resources.strTreater + " " + personId + ", " + personName);
                    if (printTreater)
                    {
                        tooltip.AppendLine("");
                        tooltip.AppendLine(Resources.RemRespResp_Treater + " " + respTreater);
                    }
                    return tooltip;
            }
        }

        /// <summary>
        /// Applies the same substitutions as the sender tooltip, using the Reciver/Receiver fields
        /// of RemittanceInfo. The addressing still comes from RemittanceInfo.IsService.
        /// </summary>
        public string GetRecieverInformationDescription()
        {
            string deptId = string.IsNullOrEmpty(RemittanceInfo.ReciverDepartmentHerId) ? MissingHerIdReplacement() : RemittanceInfo.ReciverDepartmentHerId;
            string deptName = string.IsNullOrEmpty(RemittanceInfo.ReciverDepartmentName) ? Resources.strNameIsMissingMessage : RemittanceInfo.ReciverDepartmentName;
            string personId = FormattedReceiverId();
            string personName = string.IsNullOrEmpty(RemittanceInfo.ReceiverTreaterName)
                ? Resources.strNameIsMissingMessage
                : IsKiMessage() ? RemittanceInfo.RecievingTreaterKiName : RemittanceInfo.ReceiverTreaterName;
            MessageAddressing addressing = GetMessageAddressing(RemittanceInfo.IsService);
            string serviceHerIdNumber = RemittanceInfo.ReceiverServiceHerIdNumber;
            string serviceName = RemittanceInfo.ReceiverServiceName;
            string instNumber = RemittanceInfo.ReciverInstNumber;
            string instName = RemittanceInfo.ReciverInstName;

            StringBuilder description = new StringBuilder();
            // Both receiver builders write the same header. The flag only changes the line order
            // of the Service layout and whether the default layout suppresses empty parts.
            if (IsRecieverInfoOK)
            {
                StringBuilder lines = GetTooltipLinesReceiverOK(addressing, personName, personId, deptName, deptId, serviceHerIdNumber, serviceName, instNumber, instName);
                description.AppendLine(lines.ToString());
            }
            else
            {
                StringBuilder lines = GetTooltipLinesReceiverNotOK(addressing, personName, personId, deptName, deptId, serviceHerIdNumber, serviceName, instNumber, instName);
                description.AppendLine(lines.ToString());
            }
            // Only incoming messages get the connected-to section. It is appended after the
            // receiver block and uses the same addressing and receiver service values.
            if (MessageDirection == MessageDirectionEnum.Incoming)
            {
                StringBuilder connectedLines = GetTooltipLinesConnectedTo(addressing, serviceHerIdNumber, serviceName);
                description.AppendLine(connectedLines.ToString());
            }
            return description.ToString();
        }

        /// <summary>
        /// Here the Private layout orders organisation, treater, department, service, while the
        /// Service layout keeps organisation, department, service, treater; AddTooltipLines prints
        /// lines in argument order. The default layout tests the institution number with
        /// IsNullOrWhiteSpace, so a number of only spaces also drops the ", ". It writes the
        /// treater ", " only when personId is non-empty.
        /// </summary>
        private StringBuilder GetTooltipLinesReceiverOK(MessageAddressing addressing, string personName, string personId, string deptName, string deptId, string serviceHerIdNumber, string serviceName, string instNumber, string instName)
        {
            StringBuilder tooltip = new StringBuilder();
            tooltip.AppendLine(Resources.strReceiverInformationMessage);
            tooltip.AppendLine("");
            string organisationLine = "";
            string departmentLine = "";
            string serviceLine = "";
            string treaterLine = "";

            switch (addressing)
            {
                case MessageAddressing.Private:
                    organisationLine = GetDescription(Resources.strOrganisation, instNumber, instName);
                    treaterLine = GetDescription(Resources.strTreater, personId, personName);
                    departmentLine = GetDescription(Resources.strDepartment, deptId, deptName);
                    serviceLine = Resources.strService;
                    tooltip = AddTooltipLines(tooltip, organisationLine, treaterLine, departmentLine, serviceLine);
                    return tooltip;
                case MessageAddressing.Service:
                    organisationLine = Resources.strOrganisation;
                    treaterLine = Resources.strTreater;
                    departmentLine = GetDescription(Resources.strDepartment, deptId, deptName);
                    serviceLine = GetDescription(Resources.strService, serviceHerIdNumber, serviceName);
                    tooltip = AddTooltipLines(tooltip, organisationLine, departmentLine, serviceLine, treaterLine);
                    return tooltip;
                default:
                    tooltip.Append(Resources.strOrganisation + " " + RemittanceInfo.ReciverInstNumber);
                    if (!string.IsNullOrWhiteSpace(RemittanceInfo.ReciverInstNumber))
                    {
                        tooltip.Append(", ");
                    }
                    tooltip.Append(RemittanceInfo.ReciverInstName + Environment.NewLine);
                    if (!string.IsNullOrEmpty(RemittanceInfo.ReciverDepartmentHerId) || !string.IsNullOrEmpty(RemittanceInfo.ReciverDepartmentName))
                    {
                        tooltip.AppendLine("");
                        tooltip.Append(Resources.strDepartment + " " + deptId);
                        if (!string.IsNullOrEmpty(deptId))
                        {
                            tooltip.Append(", ");
                        }
                        tooltip.Append(deptName + Environment.NewLine);
                    }
                    if (!string.IsNullOrEmpty(RemittanceInfo.ReceiverTreaterId) || !string.IsNullOrEmpty(RemittanceInfo.ReceiverTreaterName))
                    {
                        tooltip.AppendLine("");
                        tooltip.Append(Resources.strTreater + " " + personId);
                        if (!string.IsNullOrEmpty(personId))
                        {
                            tooltip.Append(", ");
                        }
                        tooltip.Append(personName + Environment.NewLine);
                    }
                    return tooltip;
            }
        }

        /// <summary>
        /// When TbaHelper.UseTba() is true, isService picks Service or Private. Otherwise the
        /// result is Original, which no switch below lists as a case, so it reaches each default
        /// branch. For example, UseTba() false with isService true still gives Original.
        /// </summary>
        private MessageAddressing GetMessageAddressing(bool isService)
        {
            if (TbaHelper.UseTba())
            {
                return isService ? MessageAddressing.Service : MessageAddressing.Private;
            }
            return MessageAddressing.Original;
        }

        /// <summary>
        /// Under the same header as the OK variant, both Private and Service pass lines as
        /// organisation, treater, department, service. The default layout prints all three lines
        /// every time with ", " separators and has no responsible-treater line.
        /// </summary>
        private StringBuilder GetTooltipLinesReceiverNotOK(MessageAddressing addressing, string personName, string personId, string deptName, string deptId, string serviceHerIdNumber, string serviceName, string instNumber, string instName)
        {
            StringBuilder tooltip = new StringBuilder();
            tooltip.AppendLine(Resources.strReceiverInformationMessage);
            tooltip.AppendLine("");
            string organisationLine = "";
            string departmentLine = "";
            string serviceLine = "";
            string treaterLine = "";

            switch (addressing)
            {
                case MessageAddressing.Private:
                    organisationLine = GetDescription(Resources.strOrganisation, instNumber, instName);
                    departmentLine = GetDescription(Resources.strDepartment, deptId, deptName);
                    treaterLine = GetDescription(Resources.strTreater, personId, personName);
                    serviceLine = Resources.strService;
                    tooltip = AddTooltipLines(tooltip, organisationLine, treaterLine, departmentLine, serviceLine);
                    return tooltip;
                case MessageAddressing.Service:
                    organisationLine = Resources.strOrganisation;
                    departmentLine = GetDescription(Resources.strDepartment, deptId, deptName);
                    treaterLine = Resources.strTreater;
                    serviceLine = GetDescription(Resources.strService, serviceHerIdNumber, serviceName);
                    tooltip = AddTooltipLines(tooltip, organisationLine, treaterLine, departmentLine, serviceLine);
                    return tooltip;
                default:
                    tooltip.AppendLine(Resources.strOrganisation + " " + RemittanceInfo.ReciverInstNumber + ", " + RemittanceInfo.ReciverInstName);
                    tooltip.AppendLine("");
                    tooltip.AppendLine(Resources.strDepartment + " " + deptId + ", " + deptName);
                    tooltip.AppendLine("");
                    tooltip.AppendLine(Resources.strTreater + " " + personId + ", " + personName);
                    return tooltip;
            }
        }

        /// <summary>
        /// Starts with two blank lines and the connected-by header. For the department, if
        /// ReceiverDepartmentActorID or the receiver department name is blank and Business_ID is
        /// positive, both are replaced by Business_ID and its DisplayedName from MainActor. If
        /// Business_ID is 0, only the name becomes the not-connected message and the id stays as it
        /// was.
        /// </summary>
        private StringBuilder GetTooltipLinesConnectedTo(MessageAddressing addressing, string serviceHerIdNumber, string serviceName)
        {
            StringBuilder tooltip = new StringBuilder();
            tooltip.AppendLine("");
            tooltip.AppendLine("");
            tooltip.AppendLine(Resources.RemResp_ConnectedByOpusMessage);
            tooltip.AppendLine("");
            string departmentId = "";
            string departmentName = "";
            string employeeNo = "";
            string employeeName = "";
            string organisationLine = "";
            string departmentLine = "";
            string serviceLine = "";
            string treaterLine = "";

            switch (addressing)
            {
                case MessageAddressing.Private:
                    departmentId = RemittanceInfo.ReceiverDepartmentActorID;
                    departmentName = RemittanceInfo.ReciverDepartmentName;
                    // A blank in either value sets off the fallback for both. An id "12" with an
                    // empty name and Business_ID 7 becomes "7" with actor 7's DisplayedName.
                    if (string.IsNullOrWhiteSpace(departmentId) || string.IsNullOrWhiteSpace(departmentName))
                    {
                        if (Business_ID > 0)
                        {
                            departmentId = Business_ID.ToString();
                            departmentName = GetReceiverDisplayedName(Business_ID);
                        }
                        else
                        {
                            departmentName = Resources.RemittanceNotConnected;
                        }
                    }
                    employeeNo = ReceiverEmployeeNo;
                    employeeName = ReceiverName;
                    // Only the employee number decides the fallback; a number with a blank
                    // ReceiverName is shown as it is. If Employee_ID is positive but the lookup
                    // finds no row, both outputs stay "" and the line is just the treater label
                    // followed by a space.
                    if (string.IsNullOrWhiteSpace(employeeNo))
                    {
                        if (Employee_ID > 0)
                        {
                            GetReceiverEmployeeNoAndName(Employee_ID, out employeeNo, out employeeName);
                        }
                        else
                        {
                            employeeNo = "";
                            employeeName = Resources.RemittanceNotConnected;
                        }
                    }
                    // The organisation and department come from RemittanceInfo and the fallbacks
                    // above, not from the caller's substituted values, so
                    // MissingHerIdReplacement() never appears in this section.
                    organisationLine = GetDescription(Resources.strOrganisation, RemittanceInfo.ReciverInstNumber, RemittanceInfo.ReciverInstName);
                    departmentLine = GetDescription(Resources.strDepartment, departmentId, departmentName);
                    serviceLine = Resources.strService;
                    treaterLine = GetDescription(Resources.strTreater, employeeNo, employeeName);
                    tooltip = AddTooltipLines(tooltip, organisationLine, departmentLine, serviceLine, treaterLine);
                    return tooltip;
                // Uses the same department fallback but shows no employee, only the treater label.
                // The service id and name come from the receiver service values passed in.
                case MessageAddressing.Service:
                    departmentId = RemittanceInfo.ReceiverDepartmentActorID;
                    departmentName = RemittanceInfo.ReciverDepartmentName;
                    if (string.IsNullOrWhiteSpace(departmentId) || string.IsNullOrWhiteSpace(departmentName))
                    {
                        if (Business_ID > 0)
                        {
                            departmentId = Business_ID.ToString();
                            departmentName = GetReceiverDisplayedName(Business_ID);
                        }
                        else
                        {
                            departmentName = Resources.RemittanceNotConnected;
                        }
                    }
                    organisationLine = Resources.strOrganisation;
                    departmentLine = GetDescription(Resources.strDepartment, departmentId, departmentName);
                    serviceLine = GetDescription(Resources.strService, serviceHerIdNumber, serviceName);
                    treaterLine = Resources.strTreater;
                    tooltip = AddTooltipLines(tooltip, organisationLine, departmentLine, serviceLine, treaterLine);
                    return tooltip;
                // The Original layout shows the organisation by name only, and the department by
                // name only, looked up or marked not connected when blank.
                default:
                    tooltip.AppendLine(Resources.strOrganisation + " " + RemittanceInfo.ReciverInstName);
                    departmentName = RemittanceInfo.ReciverDepartmentName;
                    if (string.IsNullOrWhiteSpace(departmentName))
                    {
                        departmentName = Business_ID > 0 ? GetReceiverDisplayedName(Business_ID) : Resources.RemittanceNotConnected;
                    }
                    tooltip.AppendLine("");
                    tooltip.AppendLine(Resources.strDepartment + " " + departmentName);
                    string receiverEmployee = ReceiverEmployeeNo + ", " + ReceiverName;
                    // The fallback applies whenever ReceiverEmployeeNo is blank, even if
                    // ReceiverName is set. With Employee_ID 0, the whole treater text becomes the
                    // not-connected message.
                    if (string.IsNullOrWhiteSpace(receiverEmployee) || string.IsNullOrWhiteSpace(ReceiverEmployeeNo))
                    {
                        if (Employee_ID > 0)
                        {
                            GetReceiverEmployeeNoAndName(Employee_ID, out employeeNo, out employeeName);
                            receiverEmployee = employeeNo + ", " + employeeName;
                        }
                        else
                        {
                            receiverEmployee = Resources.RemittanceNotConnected;
                        }
                    }
                    tooltip.AppendLine("");
                    tooltip.AppendLine(Resources.strTreater + " " + receiverEmployee);
                    return tooltip;
            }
        }

        /// <summary>
        /// Formats "&lt;text&gt; &lt;id&gt;, &lt;name&gt;" and drops the ", " when id is null or
        /// empty. For example, ("Department", "123", "Lab") gives "Department 123, Lab" and
        /// ("Department", "", "Lab") gives "Department Lab".
        /// </summary>
        private string GetDescription(string text, string id, string name)
        {
            string description = text + " " + id;
            if (!string.IsNullOrEmpty(id))
            {
                description += ", ";
            }
            return description + name;
        }

        /// <summary>
        /// Appends the four lines in argument order, with a blank line between each, to the builder
        /// passed in, and returns that same builder. The callers' reassignment therefore keeps the
        /// header they already wrote.
        /// </summary>
        private StringBuilder AddTooltipLines(StringBuilder tooltip, string line1, string line2, string line3, string line4)
        {
            tooltip.AppendLine(line1);
            tooltip.AppendLine("");
            tooltip.AppendLine(line2);
            tooltip.AppendLine("");
            tooltip.AppendLine(line3);
            tooltip.AppendLine("");
            tooltip.AppendLine(line4);
            return tooltip;
        }

        /// <summary>
        /// Reads the first row of the first table without checking the row count. The actor must
        /// exist: an ActorID with no MainActor row makes the Rows[0] index throw.
        /// </summary>
        private string GetReceiverDisplayedName(int actorId)
        {
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@ActorId", actorId)
            };
            DataSet result = DatabaseFactory.ExecuteDataSet("SELECT DisplayedName FROM MainActor WHERE ActorID = @ActorId", null, parameters, null, 30, CommandType.Text);
            return result.Tables[0].Rows[0]["DisplayedName"].ToString();
        }

        /// <summary>
        /// Both outputs start as "", so a missing employee leaves empty strings and not nulls. Only
        /// the first returned row is used.
        /// </summary>
        private void GetReceiverEmployeeNoAndName(int employeeId, out string employeeNo, out string employeeName)
        {
            employeeNo = "";
            employeeName = "";
            DataSet employee = Facade.EmployeeManagement.GetEmployeeById(employeeId);
            if (employee.Tables[0].Rows.Count > 0)
            {
                employeeNo = employee.Tables[0].Rows[0]["EmployeeNo"].ToString();
                employeeName = employee.Tables[0].Rows[0]["DisplayedName"].ToString();
            }
        }
    }
}
