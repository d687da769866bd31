/*
 * Builds a plain-text summary of a patient's current health declaration from a DataSet holding
 * "Health", "HealthProp", "HealthField" and "UseOfMedicament" tables. The public method first
 * checks that "Health" has at least one row, sorts each ticked property into one of four group
 * buffers by its field type, and then appends the non-empty sections in a fixed order. The private
 * helpers for state of health, medicaments, medical treatment and updated-by are called in
 * between. Every helper reads only the first "Health" row and relies on that guard having already
 * passed.
 */
using System;
using System.Data;
using OPUS.Data.Main;
using System.Text;
using OPUS.General;
using OPUS.Global;

namespace OPUS.UI.Dental.Health
{
    public class HealthHelper
    {
        /// <summary>
        /// Returns an empty string when the "Health" table is missing or has no rows; otherwise the
        /// sections below appear in the order they are appended.
        /// </summary>
        public string WriteCurrentHealthDeclarationToString(DataSet dsHealth)
        {
            StringBuilder strBuilder = new StringBuilder();
            StringBuilder strGeneral = new StringBuilder();
            StringBuilder strDiv = new StringBuilder();
            StringBuilder strAllergy = new StringBuilder();
            StringBuilder strMouthTeeth = new StringBuilder();

            if (dsHealth.Tables != null && dsHealth.Tables["Health"] != null
                && dsHealth.Tables["Health"].Rows.Count > 0)
            {
                if (dsHealth.Tables["HealthProp"] != null)
                {
                    // Each "HealthProp" row links to a field definition through HealthField_ID,
                    // and PropNB carries an optional note for that field.
                    foreach (DataRow dataRow in dsHealth.Tables["HealthProp"].Rows)
                    {
                        // Only properties whose PropValue is true are listed; the direct cast
                        // expects a boolean value in that column.
                        if ((bool)dataRow["PropValue"])
                        {
                            string notes = OpusConvertDBNull.NullToString(dataRow["PropNB"]);

                            // The field definition is looked up by id, and only the first match is
                            // used, so a definition row must exist for every ticked property.
                            DataRow[] dataRows = dsHealth.Tables["HealthField"].Select(
                                "HealthFieldID = " + ((int)dataRow["HealthField_ID"]));
                            string fieldName = dataRows[0]["FieldName"].ToString();

                            // Field types other than these four are matched by no case, so such
                            // properties are left out of the text.
                            switch ((HealthFieldType)Functions.NotDBNullShort(dataRows[0]["HealthFieldType"]))
                            {
                                case HealthFieldType.General:
                                    AddFieldNameAndDescription(strGeneral, fieldName, notes);
                                    break;
                                case HealthFieldType.Div:
                                    AddFieldNameAndDescription(strDiv, fieldName, notes);
                                    break;
                                case HealthFieldType.Allergies:
                                    AddFieldNameAndDescription(strAllergy, fieldName, notes);
                                    break;
                                case HealthFieldType.MouthTeeth:
                                    AddFieldNameAndDescription(strMouthTeeth, fieldName, notes);
                                    break;
                            }
                        }
                    }
                }

                // A group heading is written only if its buffer gathered text, giving
                // "<heading>:", a newline, the field lines, and a blank line that separates it
                // from the next section.
                if (!string.IsNullOrWhiteSpace(strGeneral.ToString()))
                {
                    strBuilder.Append(Properties.Resources.frmHealth_grpGeneral_Text + ":" + Environment.NewLine +
                                      strGeneral.ToString() + Environment.NewLine);
                }
                if (!string.IsNullOrWhiteSpace(strDiv.ToString()))
                {
                    strBuilder.Append(Properties.Resources.frmHealth_grpDiv_Text + ":" + Environment.NewLine +
                                      strDiv.ToString() + Environment.NewLine);
                }
                if (!string.IsNullOrWhiteSpace(strAllergy.ToString()))
                {
                    strBuilder.Append(Properties.Resources.frmHealth_grpAllergy_Text + ":" + Environment.NewLine +
                                      strAllergy.ToString() + Environment.NewLine);
                }
                if (!string.IsNullOrWhiteSpace(strMouthTeeth.ToString()))
                {
                    strBuilder.Append(Properties.Resources.frmHealth_grpMouthTeeth_Text + ":" + Environment.NewLine +
                                      strMouthTeeth.ToString() + Environment.NewLine);
                }

                // The state-of-health line, if any, comes right after the grouped properties and
                // before the pregnancy, last-treatment and remarks entries.
                strBuilder.Append(WriteCurrentHealthStateOfHealthToString(dsHealth));

                // DBNull converts to an empty string through ToString, so a null column counts as
                // blank and its entry is skipped; the same holds for LastTreatment, Notes and
                // VisitCause.
                if (!string.IsNullOrWhiteSpace(dsHealth.Tables["Health"].Rows[0]["Pregnant"].ToString()))
                {
                    strBuilder.Append(Properties.Resources.frmHealth_grpBirth_Text + ": " +
                                      dsHealth.Tables["Health"].Rows[0]["Pregnant"].ToString() +
                                      Environment.NewLine + Environment.NewLine);
                }

                if (!string.IsNullOrWhiteSpace(dsHealth.Tables["Health"].Rows[0]["LastTreatment"].ToString()))
                {
                    strBuilder.Append(Properties.Resources.frmHealth_grpSisteTannbehandling_Text + ": " +
                                      dsHealth.Tables["Health"].Rows[0]["LastTreatment"].ToString() +
                                      Environment.NewLine + Environment.NewLine);
                }

                if (!string.IsNullOrWhiteSpace(dsHealth.Tables["Health"].Rows[0]["Notes"].ToString()))
                {
                    strBuilder.Append(Properties.Resources.frmHealth_grpOtherRemarks_Text + ": " +
                                      dsHealth.Tables["Health"].Rows[0]["Notes"].ToString() + 
                                      Environment.NewLine + Environment.NewLine);
                }

                // The medicament text is built first so that its heading appears only when at
                // least one medicament row exists.
                string useOfMedicament = WriteCurrentHealthUseOfMedicamentToString(dsHealth);
                if (!string.IsNullOrWhiteSpace(useOfMedicament))
                {
                    strBuilder.Append(Properties.Resources.frmHealth_grpMedicament_Text + ":" +
                                      Environment.NewLine + useOfMedicament + Environment.NewLine);
                }

                // Medical treatment gives its own heading, or an empty string when there is
                // neither a flag nor notes.
                strBuilder.Append(WriteCurrentHealthMedicalTreatmentToString(dsHealth));

                if (!string.IsNullOrWhiteSpace(dsHealth.Tables["Health"].Rows[0]["VisitCause"].ToString()))
                {
                    strBuilder.Append(Properties.Resources.frmHealth_grpVisitCause_Text + ": " +
                                      dsHealth.Tables["Health"].Rows[0]["VisitCause"].ToString() +
                                      Environment.NewLine + Environment.NewLine);
                }

                // The updated-by entry is appended last and has no trailing newline, so it ends
                // the text.
                strBuilder.Append(WriteCurrentHealthUpdatedByToString(dsHealth));
            }

            return strBuilder.ToString();
        }

        /// <summary>
        /// Writes the field name on its own line and, only when the note is not blank, an indented
        /// "  Note: ..." line under it, so a field with no note takes a single line.
        /// </summary>
        private void AddFieldNameAndDescription(StringBuilder stringBuilder, string fieldName, string propNb)
        {
            stringBuilder.AppendLine(fieldName);
            if (!string.IsNullOrWhiteSpace(propNb))
            {
                stringBuilder.AppendLine("  Note: " + propNb);
            }
        }

        /// <summary>
        /// Writes one line per medicament row with no filtering, as "&lt;name&gt; &lt;notes
        /// label&gt;: &lt;notes&gt;"; a DBNull notes value concatenates as an empty string, leaving
        /// nothing after the colon.
        /// </summary>
        private string WriteCurrentHealthUseOfMedicamentToString(DataSet dsHealth)
        {
            StringBuilder strBuilder = new StringBuilder();

            // A missing "UseOfMedicament" table yields an empty string, which the caller treats as
            // no medicaments.
            if (dsHealth.Tables["UseOfMedicament"] != null)
            {
                foreach (DataRow dataRow in dsHealth.Tables["UseOfMedicament"].Rows)
                {
                    strBuilder.AppendLine(dataRow["MedicamentName"] + " " + Properties.Resources.frmHealth_gridMedicaments_Notes +
                                          ": " + dataRow["Notes"]);
                }
            }

            return strBuilder.ToString();
        }

        /// <summary>
        /// Maps StateOfHealth 1, 2 and 3 to their resource labels; a null, zero or negative value
        /// gives an empty string.
        /// </summary>
        private string WriteCurrentHealthStateOfHealthToString(DataSet dsHealth)
        {
            StringBuilder strBuilder = new StringBuilder();

            int healthState = Functions.NotDBNullInt(dsHealth.Tables["Health"].Rows[0]["StateOfHealth"]);
            if (healthState > 0)
            {
                strBuilder.Append(Properties.Resources.frmHealth_grpVurdering_Text + ": ");
                // A positive value outside 1 to 3 matches no case, so the heading is written
                // without a label.
                switch (healthState)
                {
                    case 1:
                        strBuilder.Append(Properties.Resources.frmHealth_chkGood_Text);
                        break;
                    case 2:
                        strBuilder.Append(Properties.Resources.frmHealth_chkMedium_Text);
                        break;
                    case 3:
                        strBuilder.Append(Properties.Resources.frmHealth_chkB_Text);
                        break;
                }
                strBuilder.AppendLine();
            }

            return strBuilder.ToString();
        }

        /// <summary>
        /// Emits the section when the MedicalTreatment flag is set or MTNotes is not blank; the
        /// flag sentence and the notes are each added only if present.
        /// </summary>
        private string WriteCurrentHealthMedicalTreatmentToString(DataSet dsHealth)
        {
            StringBuilder strBuilder = new StringBuilder();

            string medicalTreatmentNotes = dsHealth.Tables["Health"].Rows[0]["MTNotes"].ToString();
            if (OpusConvertDBNull.NullToBool(dsHealth.Tables["Health"].Rows[0]["MedicalTreatment"]) || 
                !string.IsNullOrWhiteSpace(medicalTreatmentNotes))
            {
                strBuilder.Append(Properties.Resources.frmHealth_groupBox1_Text + ": " + Environment.NewLine);
                if (OpusConvertDBNull.NullToBool(dsHealth.Tables["Health"].Rows[0]["MedicalTreatment"]))
                {
                    strBuilder.Append(Properties.Resources.frmHealth_chkMedicalTreatmentLastTwoYears_Text + "." + Environment.NewLine);
                }
                if (!string.IsNullOrWhiteSpace(medicalTreatmentNotes))
                {
                    // The notes are followed by a blank line, but when there are no notes the
                    // section ends after the single newline of the flag sentence.
                    strBuilder.Append(medicalTreatmentNotes + Environment.NewLine + Environment.NewLine);
                }
            }

            return strBuilder.ToString();
        }
        
        /// <summary>
        /// Resolves the employee who last updated the declaration, first from the cached employee
        /// list and otherwise from the main web service, and returns an empty string when
        /// Employee_ID is null or no name is found.
        /// </summary>
        private string WriteCurrentHealthUpdatedByToString(DataSet dsHealth)
        {
            if (dsHealth.Tables["Health"].Rows[0]["Employee_ID"] != DBNull.Value)
            {
                string employeeName = "";
                // The cached lookup is run twice, once to test for a match and once to read
                // DisplayedName.
                if (OpusGlobal.Instance().DSControlFiller.Employee.FindByActorID(
                    (int)dsHealth.Tables["Health"].Rows[0]["Employee_ID"]) != null)
                {
                    employeeName =
                        OpusGlobal.Instance().DSControlFiller.Employee.FindByActorID(
                            (int)dsHealth.Tables["Health"].Rows[0]["Employee_ID"]).DisplayedName;
                }
                else
                {
                    // Only when the cache has no match is the web service queried, and only the
                    // first row of its first table is read.
                    DataSet dsEmpoyee = OpusGlobal.Instance().MainWebService.GetEmployeeDynamicByID(
                        EmployeeDataSelection.Employee,
                        (int)dsHealth.Tables["Health"].Rows[0]["Employee_ID"]);
                    if (dsEmpoyee.Tables[0].Rows[0]["DisplayedName"] != DBNull.Value)
                    {
                        employeeName = dsEmpoyee.Tables[0].Rows[0]["DisplayedName"].ToString();
                    }
                }

                // A blank name produces no entry, so the text never ends with an empty "<updated
                // by>:" line.
                if (!string.IsNullOrWhiteSpace(employeeName))
                {
                    return Properties.Resources.frmHealth_grpUpdatedBy_Text + ": " + employeeName;
                }
            }

            return "";
        }
    }
}
