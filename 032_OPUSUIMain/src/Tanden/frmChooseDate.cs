// A date dialog with a prompt and a start date, opened by SubscriptionFunctions (which 007's Journal ends a subscription
// through); the caller reads GetSelectedDate after OK.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.Main.Tanden
{
    public class frmChooseDate : Form
    {
        private readonly DateTimePicker _date;

        public frmChooseDate(string prompt, DateTime date)
        {
            var label = new Label { Name = "lblPrompt", Text = prompt, Location = new Point(10, 10), Size = new Size(300, 20) };
            _date = new DateTimePicker { Name = "dtpDate", Location = new Point(10, 35), Format = DateTimePickerFormat.Short };
            // DateTimePicker throws ArgumentOutOfRangeException when Value is set outside
            // MinDate..MaxDate, so an out-of-range date such as DateTime.MinValue is skipped and
            // the picker keeps its default of the current date and time.
            if (date >= _date.MinDate && date <= _date.MaxDate) _date.Value = date;
            var ok = new Button { Name = "cmdOK", Text = "OK", DialogResult = DialogResult.OK, Location = new Point(150, 70) };
            var cancel = new Button { Name = "cmdCancel", Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new Point(235, 70) };
            Controls.AddRange(new Control[] { label, _date, ok, cancel });
            // With AcceptButton and CancelButton set, Enter and Escape close the dialog with OK or
            // Cancel through the buttons' DialogResult.
            AcceptButton = ok;
            CancelButton = cancel;
            Name = "frmChooseDate";
            Text = "frmChooseDate";
            ClientSize = new Size(320, 105);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
        }

        public DateTime GetSelectedDate()
        {
            // Value also carries a time of day, from the date passed in or from the current time,
            // which the Short format hides; Date drops it, so 5 March 14:30 comes back as 5 March
            // 00:00.
            return _date.Value.Date;
        }
    }
}
