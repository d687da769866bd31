using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace OpusArrivalRegister
{
    /// <summary>
    /// The kiosk window of the arrival register (opened by App and frmSettings:
    /// new AnkomstMainForm(standalone, busID)). The patient types a personal number; SqlService
    /// finds today's booking and registers the arrival. Texts, delay, greeting time, exit code
    /// and image come from setting group 6000 (busID 0) or 6001, as frmSettings stores them.
    /// </summary>
    public class AnkomstMainForm : Form
    {
        private readonly bool standalone;
        private readonly int busID;
        private readonly SqlService sqlService = new SqlService();
        private string greeting = "";
        private string noAppointment = "";
        private string notFound = "";
        private string patientFound = "";
        private string exitCode = "";

        private Label lblInfo;
        private TextBox txtPnr;
        private PictureBox picture;
        private Timer tmrRestart;

        public AnkomstMainForm(bool standalone, int busID)
        {
            this.standalone = standalone;
            this.busID = busID;
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            lblInfo = new Label();
            txtPnr = new TextBox();
            picture = new PictureBox();
            tmrRestart = new Timer();

            picture.Dock = DockStyle.Top;
            picture.Height = 120;
            picture.SizeMode = PictureBoxSizeMode.Zoom;
            lblInfo.Dock = DockStyle.Fill;
            lblInfo.TextAlign = ContentAlignment.MiddleCenter;
            lblInfo.Font = new Font(FontFamily.GenericSansSerif, 20F);
            txtPnr.Dock = DockStyle.Bottom;
            txtPnr.Font = new Font(FontFamily.GenericSansSerif, 24F);
            txtPnr.TextAlign = HorizontalAlignment.Center;
            txtPnr.KeyDown += new KeyEventHandler(txtPnr_KeyDown);
            tmrRestart.Tick += new EventHandler(tmrRestart_Tick);

            Text = My.Resources.Resources.ArrivalRegisterSettings;
            ClientSize = new Size(800, 600);
            Controls.Add(lblInfo);
            Controls.Add(picture);
            Controls.Add(txtPnr);
            Load += new EventHandler(AnkomstMainForm_Load);
        }

        private void AnkomstMainForm_Load(object sender, EventArgs e)
        {
            if (standalone)
                WindowState = FormWindowState.Maximized;

            sqlService.IniSettings(busID);
            greeting = sqlService.groupSettings[6].ValueToString().Replace("\\r\\n", "\r\n");
            noAppointment = sqlService.groupSettings[7].ValueToString().Replace("\\r\\n", "\r\n");
            notFound = sqlService.groupSettings[8].ValueToString().Replace("\\r\\n", "\r\n");
            patientFound = sqlService.groupSettings[16].ValueToString().Replace("\\r\\n", "\r\n");
            exitCode = sqlService.groupSettings[4].ValueToString().Trim();
            try
            {
                picture.Image = new Bitmap(new MemoryStream(sqlService.groupSettings[5].ValueToByte()));
            }
            catch
            {
            }

            if (!sqlService.connect("", ""))
            {
                lblInfo.Text = UserInfo.ConnectionErr.ToString();
                txtPnr.Enabled = false;
                return;
            }
            ShowGreeting();
        }

        private void ShowGreeting()
        {
            tmrRestart.Stop();
            txtPnr.Text = "";
            txtPnr.Enabled = true;
            lblInfo.Text = greeting;
            txtPnr.Focus();
        }

        private void txtPnr_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode != Keys.Enter)
                return;
            e.SuppressKeyPress = true;
            string entered = txtPnr.Text.Trim();

            // The exit code from the settings closes the kiosk.
            if (exitCode != "" && entered == exitCode)
            {
                Close();
                return;
            }

            if (!sqlService.isconnected())
            {
                lblInfo.Text = UserInfo.ConnectionLost.ToString();
                return;
            }
            lblInfo.Text = Register(entered);
            txtPnr.Text = "";
            // Greeting time (the setting's restart, in ms) before the kiosk shows its greeting again.
            tmrRestart.Interval = sqlService.restart > 0 ? sqlService.restart : 5000;
            tmrRestart.Start();
        }

        /// <summary>
        /// Registers the arrival of the patient with this personal number and returns the text to show.
        /// </summary>
        private string Register(string personalNumber)
        {
            string birthDate, pnr;
            if (!SplitPersonalNumber(personalNumber, DateTime.Today, out birthDate, out pnr))
                return notFound;

            long actorID = sqlService.Pat_ActorId(birthDate, pnr);
            if (actorID == 0)
            {
                // No patient with this number: one patient born that day with a booking today will do.
                actorID = sqlService.OnePatToDay(birthDate, busID);
                if (actorID <= 0)
                    return notFound;
            }

            long bookingID = sqlService.BookingId(actorID, busID);
            if (bookingID == 0)
                return noAppointment;

            string times = sqlService.ApointmentTime(actorID, UserInfo.langAnd.ToString(), busID);
            if (sqlService.RegArrived(bookingID, UserInfo.langArrived.ToString()) == -1)
                return patientFound + "\r\n" + sqlService.patName + "\r\n" + times;
            return UserInfo.AlreadyReg.ToString() + "\r\n" + sqlService.patName + "\r\n"
                + sqlService.ApointmentREGTime(actorID, UserInfo.langAnd.ToString(), busID);
        }

        /// <summary>
        /// Splits a Swedish personal number (YYYYMMDD-NNNN or YYMMDD-NNNN, dash optional) into the
        /// birth date as yyyy-MM-dd and the last four digits. A six-digit date gets the century
        /// that does not lie in the future. False when the date part is no date.
        /// </summary>
        public static bool SplitPersonalNumber(string personalNumber, DateTime today, out string birthDate, out string pnr)
        {
            birthDate = "";
            pnr = "";
            string digits = (personalNumber ?? "").Replace("-", "").Replace("+", "").Trim();
            foreach (char c in digits)
                if (!char.IsDigit(c))
                    return false;
            if (digits.Length == 10)
            {
                int century = today.Year / 100;
                if (int.Parse(digits.Substring(0, 2)) > today.Year % 100)
                    century--;
                digits = century.ToString() + digits;
            }
            if (digits.Length != 12)
                return false;

            DateTime date;
            if (!DateTime.TryParseExact(digits.Substring(0, 8), "yyyyMMdd", null, System.Globalization.DateTimeStyles.None, out date))
                return false;
            birthDate = date.ToString("yyyy-MM-dd");
            pnr = digits.Substring(8, 4);
            return true;
        }

        private void tmrRestart_Tick(object sender, EventArgs e)
        {
            ShowGreeting();
        }
    }
}
