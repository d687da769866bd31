// The two dialogs frmPivotReport opens. frmNewPivotReport asks the
// name of a new report or of a copy saved under another name (its caption tells which); the report keeps the business
// and user the caller hands in. frmPivotGridParameters asks the dates of a report whose data is read with its date
// parameters (PivotReportParameterType.Date): one date for each parameter element of the report's parameter XML
// (<PivotGridParam ParamType="..."><...><Parametername/><ParameterValue/></...></PivotGridParam>, as 022's
// PivotReportDataFetcher reads it; its Caption attribute names it), and the name when the report is new. OK hands the
// values back and closes with DialogResult.OK. Layout: a label and a box per value, OK, Cancel.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public class frmNewPivotReport : frmBase
    {
        private readonly TextBox txtReportName = new TextBox();

        public frmNewPivotReport(string caption)
        {
            Text = caption;
            PivotDialogLayout.Build(this, new Control[] { PivotDialogLayout.Label(Resources.frmPivotReport_lblReportName), txtReportName });
        }

        public DialogResult ShowDialog(ref int businessID, ref int userID, ref string reportName, IWin32Window owner)
        {
            txtReportName.Text = reportName;
            DialogResult result = ShowDialog(owner);
            if (result == DialogResult.OK)
                reportName = txtReportName.Text.Trim();
            return result;
        }
    }

    public class frmPivotGridParameters : frmBase
    {
        private readonly TextBox txtReportName = new TextBox();
        private readonly bool _newReport;

        public frmPivotGridParameters()
        {
            _newReport = true;
            Text = Resources.frmPivotReport_CreateReport;
        }

        public frmPivotGridParameters(int businessID, int userID, string reportName)
        {
            Text = reportName;
        }

        public DialogResult ShowDialog(ref int businessID, ref int userID, ref string reportName, ref XDocument xParams, IWin32Window owner)
        {
            if (xParams == null)
                xParams = new XDocument(new XElement("PivotGridParam", new XAttribute("ParamType", (int)OPUS.Main.PivotReportParameterType.Date)));
            List<XElement> parameters = xParams.Element("PivotGridParam").Elements().ToList();
            var controls = new List<Control>();
            if (_newReport)
            {
                txtReportName.Text = reportName;
                controls.Add(PivotDialogLayout.Label(Resources.frmPivotReport_lblReportName));
                controls.Add(txtReportName);
            }
            var pickers = new List<DateTimePicker>();
            foreach (XElement parameter in parameters)
            {
                XAttribute caption = parameter.Attribute("Caption");
                XElement name = parameter.Element("Parametername") ?? parameter.Element("ParameterName");
                XElement value = parameter.Element("ParameterValue");
                DateTime date;
                var picker = new DateTimePicker { Format = DateTimePickerFormat.Short };
                if (value != null && DateTime.TryParse(value.Value, out date))
                    picker.Value = date;
                controls.Add(PivotDialogLayout.Label(caption != null ? caption.Value : name != null ? name.Value : ""));
                controls.Add(picker);
                pickers.Add(picker);
            }
            PivotDialogLayout.Build(this, controls.ToArray());
            DialogResult result = ShowDialog(owner);
            if (result != DialogResult.OK)
                return result;
            for (int i = 0; i < parameters.Count; i++)
                parameters[i].SetElementValue("ParameterValue", pickers[i].Value.Date.ToString("yyyy-MM-dd"));
            if (_newReport)
                reportName = txtReportName.Text.Trim();
            return result;
        }
    }

    /// <summary>The two dialogs' layout: the controls one under the other, then OK and Cancel.</summary>
    internal static class PivotDialogLayout
    {
        public static Label Label(string text)
        {
            return new Label { Text = text, AutoSize = true };
        }

        public static void Build(Form form, Control[] controls)
        {
            form.FormBorderStyle = FormBorderStyle.FixedDialog;
            form.MaximizeBox = false;
            form.MinimizeBox = false;
            form.StartPosition = FormStartPosition.CenterParent;
            int y = 12;
            foreach (Control control in controls)
            {
                control.Location = new Point(12, y);
                if (!(control is Label))
                    control.Width = 300;
                form.Controls.Add(control);
                y += (control is Label ? 18 : control.Height + 8);
            }
            var ok = new OpusButton { Text = OPUS.UI.General.Properties.Resources.cmdOK_Text, DialogResult = DialogResult.OK, Location = new Point(156, y + 4) };
            var cancel = new OpusButton { Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text, DialogResult = DialogResult.Cancel, Location = new Point(237, y + 4) };
            form.Controls.Add(ok);
            form.Controls.Add(cancel);
            form.AcceptButton = ok;
            form.CancelButton = cancel;
            form.ClientSize = new Size(324, y + 40);
        }
    }
}
