// Used by frmCommunicationItem and frmCommunicationTemplate (SetUpAndManageConnection(editor, tree)) for the editor it
// serves (008's ctrlCommunicationEditor): the tag tree lists the placeholders the editor replaces when
// it prints ([PATIENT_FIRSTNAME] ...), grouped by what they come from, and a double-clicked tag goes into the editor's
// last focused box through HandleTagSelected, which adds the brackets.
using System.Windows.Forms;
using OPUS.UI.Components;
using OPUS.UI.General;

namespace OPUS.UI.Main.Communication
{
    public class CommunicationCtrlAndTreeConnector
    {
        /// <summary>
        /// The order here sets the order of tags under each group node, because the tree is built
        /// by scanning this array once per group. A tag must begin with a group name plus an
        /// underscore, or GroupOf returns "" and the tag is never shown.
        /// </summary>
        private static readonly string[] Tags = new string[]
        {
            "PATIENT_DISPLAYED_PERSONAL_NUMBER", "PATIENT_DISPLAYED_NAME", "PATIENT_FIRSTNAME", "PATIENT_LASTNAME",
            "PATIENT_ADDRESS1", "PATIENT_ADDRESS2", "PATIENT_POSTAL_CODE", "PATIENT_CITY",
            "GUARDIAN1_FIRSTNAME", "GUARDIAN1_LASTNAME", "GUARDIAN1_ADDRESS1", "GUARDIAN1_ADDRESS2", "GUARDIAN1_POSTAL_CODE",
            "GUARDIAN1_CITY",
            "GUARDIAN2_DISPLAYED_NAME", "GUARDIAN2_FIRSTNAME", "GUARDIAN2_LASTNAME", "GUARDIAN2_ADDRESS1", "GUARDIAN2_ADDRESS2",
            "GUARDIAN2_POSTAL_CODE", "GUARDIAN2_CITY",
            "GUARDIAN_INVOICE_DISPLAYED_NAME", "GUARDIAN_INVOICE_FIRSTNAME", "GUARDIAN_INVOICE_LASTNAME",
            "GUARDIAN_INVOICE_ADDRESS1", "GUARDIAN_INVOICE_ADDRESS2", "GUARDIAN_INVOICE_POSTAL_CODE", "GUARDIAN_INVOICE_CITY",
            "BUSINESS_NAME", "BUSINESS_ADDRESS1", "BUSINESS_ADDRESS2", "BUSINESS_POSTAL_CODE", "BUSINESS_CITY", "BUSINESS_ORGNO",
            "BUSINESS_EMPLOYEE", "BUSINESS_PHONE1", "BUSINESS_PHONE2", "BUSINESS_FAX", "BUSINESS_MOBILE", "BUSINESS_EMAIL",
            "EMPLOYEE_DISPLAYED_NAME", "EMPLOYEE_TITLE", "EMPLOYEE_FIRSTNAME", "EMPLOYEE_LASTNAME", "EMPLOYEE_PHONE_WORK",
            "EMPLOYEE_PHONE_HOME", "EMPLOYEE_FAX", "EMPLOYEE_MOBILE", "EMPLOYEE_EMAIL",
            "GENERAL_DATE",
            "OTHER_RECIPIENT_DISPLAYED_NAME", "OTHER_RECIPIENT_TITLE", "OTHER_RECIPIENT_FIRSTNAME", "OTHER_RECIPIENT_LASTNAME",
            "OTHER_RECIPIENT_ADDRESS1", "OTHER_RECIPIENT_ADDRESS2", "OTHER_RECIPIENT_POSTAL_CODE", "OTHER_RECIPIENT_CITY",
            "BOOKING_WEEKDAY", "BOOKING_DATE", "BOOKING_STARTTIME", "BOOKING_LENGTH", "BOOKING_RESOURCE_NAME",
            "ABSENT_TIME_WEEKDAY", "ABSENT_TIME_DATE", "ABSENT_TIME_STARTTIME"
        };

        /// <summary>
        /// The order here sets the order of the top-level nodes in the tree.
        /// </summary>
        private static readonly string[] Groups = new string[]
        {
            "PATIENT", "GUARDIAN1", "GUARDIAN2", "GUARDIAN_INVOICE", "BUSINESS", "EMPLOYEE", "GENERAL", "OTHER_RECIPIENT",
            "BOOKING", "ABSENT_TIME"
        };

        /// <summary>
        /// Both fields are set only by SetUpAndManageConnection, so the double-click handler must
        /// not run before that call has been made.
        /// </summary>
        private ctrlCommunicationEditor _editor;
        private OpusTreeView _tree;

        public void SetUpAndManageConnection(ctrlCommunicationEditor editor, OpusTreeView tree)
        {
            _editor = editor;
            _tree = tree;

            // BeginUpdate and EndUpdate hold back repainting while many nodes are added. Clear
            // makes a second call rebuild the tree instead of adding a second copy of it.
            _tree.BeginUpdate();
            _tree.Nodes.Clear();
            foreach (string group in Groups)
            {
                TreeNode groupNode = _tree.Nodes.Add(group);
                foreach (string tag in Tags)
                {
                    // Only the tag nodes get a Tag value; group nodes keep a null Tag, so
                    // double-clicking a group inserts nothing. For example, PATIENT_CITY matches
                    // PATIENT and lands under that node.
                    if (GroupOf(tag) == group)
                        groupNode.Nodes.Add(tag).Tag = tag;
                }
            }
            _tree.EndUpdate();

            // The handler is removed before it is added again. Without this, calling
            // SetUpAndManageConnection twice would attach the handler twice, and each double-click
            // would insert the tag twice.
            _tree.NodeMouseDoubleClick -= Tree_NodeMouseDoubleClick;
            _tree.NodeMouseDoubleClick += Tree_NodeMouseDoubleClick;
            _tree.Enabled = true;
        }

        /// <summary>
        /// The longest group name a tag starts with (GUARDIAN_INVOICE before GUARDIAN1/2).
        /// </summary>
        internal static string GroupOf(string tag)
        {
            // Starting from "" means a tag that matches no group gives "", and no group node has
            // that name. The length test picks the longer group if two ever match, for example a
            // group GUARDIAN alongside GUARDIAN_INVOICE for GUARDIAN_INVOICE_CITY.
            string found = "";
            foreach (string group in Groups)
            {
                // The added underscore makes the match stop at a whole group name, so BOOKING_DATE
                // matches BOOKING but not a group that merely shares its first letters.
                if (tag.StartsWith(group + "_") && group.Length > found.Length)
                    found = group;
            }
            return found;
        }

        private void Tree_NodeMouseDoubleClick(object sender, TreeNodeMouseClickEventArgs e)
        {
            // The null Tag check skips group nodes, so only leaf tags reach the editor.
            if (e.Node != null && e.Node.Tag != null)
                _editor.HandleTagSelected(e.Node.Tag);
        }
    }
}
