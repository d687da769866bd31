namespace OPUS.UI.Scheduler.Reports
{
    public partial class rptAppointments
    {
        private DataDynamics.ActiveReports.ReportHeader ReportHeader;
        private DataDynamics.ActiveReports.Label arlblHeader;
        private DataDynamics.ActiveReports.Label arlblPrintDate;
        private DataDynamics.ActiveReports.Label arlblTypeOfBookings;
        private DataDynamics.ActiveReports.Label arlblCustomer;
        private DataDynamics.ActiveReports.Label arlblPrintInfo1;
        private DataDynamics.ActiveReports.Label arlblPrintInfo2;
        private DataDynamics.ActiveReports.Label arlblPrintInfo3;
        private DataDynamics.ActiveReports.Label arlblPrintInfo4;
        private DataDynamics.ActiveReports.Picture arpictureLogo;
        private DataDynamics.ActiveReports.PageHeader PageHeader;
        private DataDynamics.ActiveReports.Label arlblEmployeeNo;
        private DataDynamics.ActiveReports.Label arlblDay;
        private DataDynamics.ActiveReports.Label arlblDate;
        private DataDynamics.ActiveReports.Label arlblEmployee;
        private DataDynamics.ActiveReports.Label arlblQuickCall;
        private DataDynamics.ActiveReports.Label arlblLength;
        private DataDynamics.ActiveReports.Label arlblDescription;
        private DataDynamics.ActiveReports.Label arlblMoves;
        private DataDynamics.ActiveReports.Label arlblAnnounced;
        private DataDynamics.ActiveReports.Line Line1;
        private DataDynamics.ActiveReports.Detail Detail;
        private DataDynamics.ActiveReports.SubReport subReportBookingHistory;
        private DataDynamics.ActiveReports.TextBox artxtEmployeeNo;
        private DataDynamics.ActiveReports.TextBox artxtEmployee;
        private DataDynamics.ActiveReports.TextBox artxtDayOfWeek;
        private DataDynamics.ActiveReports.TextBox artxtDate;
        private DataDynamics.ActiveReports.TextBox artxtDuration;
        private DataDynamics.ActiveReports.TextBox artxtDescription;
        private DataDynamics.ActiveReports.CheckBox arChkQC;
        private DataDynamics.ActiveReports.TextBox artxtMoved;
        private DataDynamics.ActiveReports.TextBox artxtAnnounced;
        private DataDynamics.ActiveReports.PageFooter PageFooter;
        private DataDynamics.ActiveReports.TextBox artxtTime;
        private DataDynamics.ActiveReports.Label arlblTime;
        private DataDynamics.ActiveReports.Line line2;
        private DataDynamics.ActiveReports.Line line4;
        private DataDynamics.ActiveReports.Line line5;
        private DataDynamics.ActiveReports.Line line6;
        private DataDynamics.ActiveReports.Line line7;
        private DataDynamics.ActiveReports.Line line8;
        private DataDynamics.ActiveReports.Line line9;
        private DataDynamics.ActiveReports.Line line10;
        private DataDynamics.ActiveReports.Line line11;
        private DataDynamics.ActiveReports.Line line12;
        private DataDynamics.ActiveReports.Line line13;
        private DataDynamics.ActiveReports.Line line3;
        private DataDynamics.ActiveReports.Line line14;
        private DataDynamics.ActiveReports.Line line15;
        private DataDynamics.ActiveReports.Line line16;
        private DataDynamics.ActiveReports.Line line17;
        private DataDynamics.ActiveReports.Line line18;
        private DataDynamics.ActiveReports.Line line19;
        private DataDynamics.ActiveReports.Line line20;
        private DataDynamics.ActiveReports.Line line21;
        private DataDynamics.ActiveReports.Line line22;
        private DataDynamics.ActiveReports.Line line23;
        private DataDynamics.ActiveReports.Line line24;
        private DataDynamics.ActiveReports.Line line25;
        private DataDynamics.ActiveReports.Label arlblPrintInfo5;
        private DataDynamics.ActiveReports.Label arlblPrintInfo6;
        private DataDynamics.ActiveReports.Label arlblCustomerNumber;
        private DataDynamics.ActiveReports.ReportFooter ReportFooter;

        public void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptAppointments));
            this.Detail = new DataDynamics.ActiveReports.Detail();
            this.subReportBookingHistory = new DataDynamics.ActiveReports.SubReport();
            this.artxtEmployeeNo = new DataDynamics.ActiveReports.TextBox();
            this.artxtEmployee = new DataDynamics.ActiveReports.TextBox();
            this.artxtDayOfWeek = new DataDynamics.ActiveReports.TextBox();
            this.artxtDate = new DataDynamics.ActiveReports.TextBox();
            this.artxtDuration = new DataDynamics.ActiveReports.TextBox();
            this.artxtDescription = new DataDynamics.ActiveReports.TextBox();
            this.arChkQC = new DataDynamics.ActiveReports.CheckBox();
            this.artxtMoved = new DataDynamics.ActiveReports.TextBox();
            this.artxtAnnounced = new DataDynamics.ActiveReports.TextBox();
            this.artxtTime = new DataDynamics.ActiveReports.TextBox();
            this.line14 = new DataDynamics.ActiveReports.Line();
            this.line15 = new DataDynamics.ActiveReports.Line();
            this.line16 = new DataDynamics.ActiveReports.Line();
            this.line17 = new DataDynamics.ActiveReports.Line();
            this.line18 = new DataDynamics.ActiveReports.Line();
            this.line19 = new DataDynamics.ActiveReports.Line();
            this.line20 = new DataDynamics.ActiveReports.Line();
            this.line21 = new DataDynamics.ActiveReports.Line();
            this.line22 = new DataDynamics.ActiveReports.Line();
            this.line23 = new DataDynamics.ActiveReports.Line();
            this.line24 = new DataDynamics.ActiveReports.Line();
            this.line25 = new DataDynamics.ActiveReports.Line();
            this.ReportHeader = new DataDynamics.ActiveReports.ReportHeader();
            this.arlblHeader = new DataDynamics.ActiveReports.Label();
            this.arlblPrintDate = new DataDynamics.ActiveReports.Label();
            this.arlblTypeOfBookings = new DataDynamics.ActiveReports.Label();
            this.arlblCustomer = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo1 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo2 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo3 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo4 = new DataDynamics.ActiveReports.Label();
            this.arpictureLogo = new DataDynamics.ActiveReports.Picture();
            this.arlblPrintInfo5 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo6 = new DataDynamics.ActiveReports.Label();
            this.ReportFooter = new DataDynamics.ActiveReports.ReportFooter();
            this.PageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.arlblEmployeeNo = new DataDynamics.ActiveReports.Label();
            this.arlblDay = new DataDynamics.ActiveReports.Label();
            this.arlblDate = new DataDynamics.ActiveReports.Label();
            this.arlblEmployee = new DataDynamics.ActiveReports.Label();
            this.arlblQuickCall = new DataDynamics.ActiveReports.Label();
            this.arlblLength = new DataDynamics.ActiveReports.Label();
            this.arlblDescription = new DataDynamics.ActiveReports.Label();
            this.arlblMoves = new DataDynamics.ActiveReports.Label();
            this.arlblAnnounced = new DataDynamics.ActiveReports.Label();
            this.Line1 = new DataDynamics.ActiveReports.Line();
            this.arlblTime = new DataDynamics.ActiveReports.Label();
            this.line13 = new DataDynamics.ActiveReports.Line();
            this.line2 = new DataDynamics.ActiveReports.Line();
            this.line3 = new DataDynamics.ActiveReports.Line();
            this.line8 = new DataDynamics.ActiveReports.Line();
            this.line9 = new DataDynamics.ActiveReports.Line();
            this.line4 = new DataDynamics.ActiveReports.Line();
            this.line12 = new DataDynamics.ActiveReports.Line();
            this.line5 = new DataDynamics.ActiveReports.Line();
            this.line6 = new DataDynamics.ActiveReports.Line();
            this.line7 = new DataDynamics.ActiveReports.Line();
            this.line11 = new DataDynamics.ActiveReports.Line();
            this.line10 = new DataDynamics.ActiveReports.Line();
            this.PageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.arlblCustomerNumber = new DataDynamics.ActiveReports.Label();
            ((System.ComponentModel.ISupportInitialize)(this.artxtEmployeeNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtEmployee)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDayOfWeek)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDuration)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDescription)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arChkQC)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtMoved)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAnnounced)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblTypeOfBookings)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCustomer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arpictureLogo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblEmployeeNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDay)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblEmployee)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblQuickCall)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblLength)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDescription)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblMoves)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAnnounced)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCustomerNumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // Detail
            // 
            this.Detail.CanShrink = true;
            this.Detail.ColumnSpacing = 0F;
            this.Detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.subReportBookingHistory,
            this.artxtEmployeeNo,
            this.artxtEmployee,
            this.artxtDayOfWeek,
            this.artxtDate,
            this.artxtDuration,
            this.artxtDescription,
            this.arChkQC,
            this.artxtMoved,
            this.artxtAnnounced,
            this.artxtTime,
            this.line14,
            this.line15,
            this.line16,
            this.line17,
            this.line18,
            this.line19,
            this.line20,
            this.line21,
            this.line22,
            this.line23,
            this.line24,
            this.line25});
            this.Detail.Height = 0.6354167F;
            this.Detail.Name = "Detail";
            this.Detail.Format += new System.EventHandler(this.Detail_Format);
            this.Detail.AfterPrint += new System.EventHandler(this.Detail_AfterPrint);
            this.Detail.BeforePrint += new System.EventHandler(this.Detail_BeforePrint);
            // 
            // subReportBookingHistory
            // 
            this.subReportBookingHistory.Border.BottomColor = System.Drawing.Color.Black;
            this.subReportBookingHistory.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.subReportBookingHistory.Border.LeftColor = System.Drawing.Color.Black;
            this.subReportBookingHistory.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.subReportBookingHistory.Border.RightColor = System.Drawing.Color.Black;
            this.subReportBookingHistory.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.subReportBookingHistory.Border.TopColor = System.Drawing.Color.Black;
            this.subReportBookingHistory.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.subReportBookingHistory.CloseBorder = false;
            this.subReportBookingHistory.Height = 0.3444882F;
            this.subReportBookingHistory.Left = 0F;
            this.subReportBookingHistory.Name = "subReportBookingHistory";
            this.subReportBookingHistory.Report = null;
            this.subReportBookingHistory.Top = 0.25F;
            this.subReportBookingHistory.Width = 7.673229F;
            // 
            // artxtEmployeeNo
            // 
            this.artxtEmployeeNo.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtEmployeeNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtEmployeeNo.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtEmployeeNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtEmployeeNo.Border.RightColor = System.Drawing.Color.Black;
            this.artxtEmployeeNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtEmployeeNo.Border.TopColor = System.Drawing.Color.Black;
            this.artxtEmployeeNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtEmployeeNo.DataField = "employeeNo";
            this.artxtEmployeeNo.Height = 0.2F;
            this.artxtEmployeeNo.Left = 0.02083333F;
            this.artxtEmployeeNo.Name = "artxtEmployeeNo";
            this.artxtEmployeeNo.Style = "ddo-char-set: 0; ";
            this.artxtEmployeeNo.Text = null;
            this.artxtEmployeeNo.Top = 0.04306103F;
            this.artxtEmployeeNo.Width = 0.3690945F;
            // 
            // artxtEmployee
            // 
            this.artxtEmployee.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtEmployee.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtEmployee.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtEmployee.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtEmployee.Border.RightColor = System.Drawing.Color.Black;
            this.artxtEmployee.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtEmployee.Border.TopColor = System.Drawing.Color.Black;
            this.artxtEmployee.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtEmployee.DataField = "DisplayedName";
            this.artxtEmployee.Height = 0.2F;
            this.artxtEmployee.Left = 0.4183071F;
            this.artxtEmployee.Name = "artxtEmployee";
            this.artxtEmployee.Style = "ddo-char-set: 0; ";
            this.artxtEmployee.Text = null;
            this.artxtEmployee.Top = 0.04306103F;
            this.artxtEmployee.Width = 1.943898F;
            // 
            // artxtDayOfWeek
            // 
            this.artxtDayOfWeek.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtDayOfWeek.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDayOfWeek.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtDayOfWeek.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDayOfWeek.Border.RightColor = System.Drawing.Color.Black;
            this.artxtDayOfWeek.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDayOfWeek.Border.TopColor = System.Drawing.Color.Black;
            this.artxtDayOfWeek.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDayOfWeek.Height = 0.2F;
            this.artxtDayOfWeek.Left = 2.399F;
            this.artxtDayOfWeek.Name = "artxtDayOfWeek";
            this.artxtDayOfWeek.Style = "ddo-char-set: 0; ";
            this.artxtDayOfWeek.Text = null;
            this.artxtDayOfWeek.Top = 0.04306103F;
            this.artxtDayOfWeek.Width = 0.6151575F;
            // 
            // artxtDate
            // 
            this.artxtDate.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDate.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDate.Border.RightColor = System.Drawing.Color.Black;
            this.artxtDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDate.Border.TopColor = System.Drawing.Color.Black;
            this.artxtDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDate.Height = 0.2F;
            this.artxtDate.Left = 3.0625F;
            this.artxtDate.Name = "artxtDate";
            this.artxtDate.Style = "ddo-char-set: 0; ";
            this.artxtDate.Text = null;
            this.artxtDate.Top = 0.04306103F;
            this.artxtDate.Width = 0.75F;
            // 
            // artxtDuration
            // 
            this.artxtDuration.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtDuration.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDuration.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtDuration.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDuration.Border.RightColor = System.Drawing.Color.Black;
            this.artxtDuration.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDuration.Border.TopColor = System.Drawing.Color.Black;
            this.artxtDuration.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDuration.DataField = "Duration";
            this.artxtDuration.Height = 0.2F;
            this.artxtDuration.Left = 4.25F;
            this.artxtDuration.Name = "artxtDuration";
            this.artxtDuration.Style = "ddo-char-set: 0; text-align: right; ";
            this.artxtDuration.Text = null;
            this.artxtDuration.Top = 0.04166667F;
            this.artxtDuration.Width = 0.3444881F;
            // 
            // artxtDescription
            // 
            this.artxtDescription.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtDescription.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDescription.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtDescription.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDescription.Border.RightColor = System.Drawing.Color.Black;
            this.artxtDescription.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDescription.Border.TopColor = System.Drawing.Color.Black;
            this.artxtDescription.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtDescription.Height = 0.2F;
            this.artxtDescription.Left = 5.068898F;
            this.artxtDescription.Name = "artxtDescription";
            this.artxtDescription.Style = "ddo-char-set: 0; ";
            this.artxtDescription.Text = null;
            this.artxtDescription.Top = 0.04306103F;
            this.artxtDescription.Width = 1.254922F;
            // 
            // arChkQC
            // 
            this.arChkQC.Border.BottomColor = System.Drawing.Color.Black;
            this.arChkQC.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arChkQC.Border.LeftColor = System.Drawing.Color.Black;
            this.arChkQC.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arChkQC.Border.RightColor = System.Drawing.Color.Black;
            this.arChkQC.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arChkQC.Border.TopColor = System.Drawing.Color.Black;
            this.arChkQC.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arChkQC.CheckAlignment = System.Drawing.ContentAlignment.MiddleCenter;
            this.arChkQC.Height = 0.2F;
            this.arChkQC.Left = 4.666667F;
            this.arChkQC.Name = "arChkQC";
            this.arChkQC.Style = "ddo-char-set: 0; ";
            this.arChkQC.Text = "";
            this.arChkQC.Top = 0.04166667F;
            this.arChkQC.Width = 0.3333333F;
            // 
            // artxtMoved
            // 
            this.artxtMoved.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtMoved.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtMoved.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtMoved.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtMoved.Border.RightColor = System.Drawing.Color.Black;
            this.artxtMoved.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtMoved.Border.TopColor = System.Drawing.Color.Black;
            this.artxtMoved.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtMoved.DataField = "NoOfMoves";
            this.artxtMoved.Height = 0.2F;
            this.artxtMoved.Left = 6.471457F;
            this.artxtMoved.Name = "artxtMoved";
            this.artxtMoved.Style = "ddo-char-set: 0; text-align: right; ";
            this.artxtMoved.Text = null;
            this.artxtMoved.Top = 0.04306103F;
            this.artxtMoved.Width = 0.2881389F;
            // 
            // artxtAnnounced
            // 
            this.artxtAnnounced.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtAnnounced.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAnnounced.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtAnnounced.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAnnounced.Border.RightColor = System.Drawing.Color.Black;
            this.artxtAnnounced.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAnnounced.Border.TopColor = System.Drawing.Color.Black;
            this.artxtAnnounced.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAnnounced.Height = 0.2F;
            this.artxtAnnounced.Left = 6.803642F;
            this.artxtAnnounced.Name = "artxtAnnounced";
            this.artxtAnnounced.Style = "ddo-char-set: 0; text-align: right; ";
            this.artxtAnnounced.Text = null;
            this.artxtAnnounced.Top = 0.04306103F;
            this.artxtAnnounced.Width = 0.8366139F;
            // 
            // artxtTime
            // 
            this.artxtTime.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtTime.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtTime.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtTime.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtTime.Border.RightColor = System.Drawing.Color.Black;
            this.artxtTime.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtTime.Border.TopColor = System.Drawing.Color.Black;
            this.artxtTime.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtTime.Height = 0.2F;
            this.artxtTime.Left = 3.833333F;
            this.artxtTime.Name = "artxtTime";
            this.artxtTime.Style = "";
            this.artxtTime.Text = null;
            this.artxtTime.Top = 0.04306103F;
            this.artxtTime.Width = 0.39F;
            // 
            // line14
            // 
            this.line14.Border.BottomColor = System.Drawing.Color.Black;
            this.line14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line14.Border.LeftColor = System.Drawing.Color.Black;
            this.line14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line14.Border.RightColor = System.Drawing.Color.Black;
            this.line14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line14.Border.TopColor = System.Drawing.Color.Black;
            this.line14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line14.Height = 1.594424E-06F;
            this.line14.Left = 0F;
            this.line14.LineWeight = 1F;
            this.line14.Name = "line14";
            this.line14.Top = 0.2385154F;
            this.line14.Width = 7.657481F;
            this.line14.X1 = 7.657481F;
            this.line14.X2 = 0F;
            this.line14.Y1 = 0.238517F;
            this.line14.Y2 = 0.2385154F;
            // 
            // line15
            // 
            this.line15.Border.BottomColor = System.Drawing.Color.Black;
            this.line15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line15.Border.LeftColor = System.Drawing.Color.Black;
            this.line15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line15.Border.RightColor = System.Drawing.Color.Black;
            this.line15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line15.Border.TopColor = System.Drawing.Color.Black;
            this.line15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line15.Height = 0.2280184F;
            this.line15.Left = 0F;
            this.line15.LineWeight = 1F;
            this.line15.Name = "line15";
            this.line15.Top = 0F;
            this.line15.Width = 0F;
            this.line15.X1 = 0F;
            this.line15.X2 = 0F;
            this.line15.Y1 = 0.2280184F;
            this.line15.Y2 = 0F;
            // 
            // line16
            // 
            this.line16.Border.BottomColor = System.Drawing.Color.Black;
            this.line16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line16.Border.LeftColor = System.Drawing.Color.Black;
            this.line16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line16.Border.RightColor = System.Drawing.Color.Black;
            this.line16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line16.Border.TopColor = System.Drawing.Color.Black;
            this.line16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line16.Height = 0.2289535F;
            this.line16.Left = 0.4055118F;
            this.line16.LineWeight = 1F;
            this.line16.Name = "line16";
            this.line16.Top = 0F;
            this.line16.Width = 0F;
            this.line16.X1 = 0.4055118F;
            this.line16.X2 = 0.4055118F;
            this.line16.Y1 = 0.2289535F;
            this.line16.Y2 = 0F;
            // 
            // line17
            // 
            this.line17.Border.BottomColor = System.Drawing.Color.Black;
            this.line17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line17.Border.LeftColor = System.Drawing.Color.Black;
            this.line17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line17.Border.RightColor = System.Drawing.Color.Black;
            this.line17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line17.Border.TopColor = System.Drawing.Color.Black;
            this.line17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line17.Height = 0.2336289F;
            this.line17.Left = 2.397638F;
            this.line17.LineWeight = 1F;
            this.line17.Name = "line17";
            this.line17.Top = 0F;
            this.line17.Width = 0F;
            this.line17.X1 = 2.397638F;
            this.line17.X2 = 2.397638F;
            this.line17.Y1 = 0.2336289F;
            this.line17.Y2 = 0F;
            // 
            // line18
            // 
            this.line18.Border.BottomColor = System.Drawing.Color.Black;
            this.line18.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line18.Border.LeftColor = System.Drawing.Color.Black;
            this.line18.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line18.Border.RightColor = System.Drawing.Color.Black;
            this.line18.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line18.Border.TopColor = System.Drawing.Color.Black;
            this.line18.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line18.Height = 0.2241473F;
            this.line18.Left = 3.041667F;
            this.line18.LineWeight = 1F;
            this.line18.Name = "line18";
            this.line18.Top = 0F;
            this.line18.Width = 0F;
            this.line18.X1 = 3.041667F;
            this.line18.X2 = 3.041667F;
            this.line18.Y1 = 0.2241473F;
            this.line18.Y2 = 0F;
            // 
            // line19
            // 
            this.line19.Border.BottomColor = System.Drawing.Color.Black;
            this.line19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line19.Border.LeftColor = System.Drawing.Color.Black;
            this.line19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line19.Border.RightColor = System.Drawing.Color.Black;
            this.line19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line19.Border.TopColor = System.Drawing.Color.Black;
            this.line19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line19.Height = 0.2298886F;
            this.line19.Left = 3.8125F;
            this.line19.LineWeight = 1F;
            this.line19.Name = "line19";
            this.line19.Top = 0F;
            this.line19.Width = 0F;
            this.line19.X1 = 3.8125F;
            this.line19.X2 = 3.8125F;
            this.line19.Y1 = 0.2298886F;
            this.line19.Y2 = 0F;
            // 
            // line20
            // 
            this.line20.Border.BottomColor = System.Drawing.Color.Black;
            this.line20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line20.Border.LeftColor = System.Drawing.Color.Black;
            this.line20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line20.Border.RightColor = System.Drawing.Color.Black;
            this.line20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line20.Border.TopColor = System.Drawing.Color.Black;
            this.line20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line20.Height = 0.2269526F;
            this.line20.Left = 4.311024F;
            this.line20.LineWeight = 1F;
            this.line20.Name = "line20";
            this.line20.Top = 0F;
            this.line20.Width = 0F;
            this.line20.X1 = 4.311024F;
            this.line20.X2 = 4.311024F;
            this.line20.Y1 = 0.2269526F;
            this.line20.Y2 = 0F;
            // 
            // line21
            // 
            this.line21.Border.BottomColor = System.Drawing.Color.Black;
            this.line21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line21.Border.LeftColor = System.Drawing.Color.Black;
            this.line21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line21.Border.RightColor = System.Drawing.Color.Black;
            this.line21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line21.Border.TopColor = System.Drawing.Color.Black;
            this.line21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line21.Height = 0.2308237F;
            this.line21.Left = 4.645669F;
            this.line21.LineWeight = 1F;
            this.line21.Name = "line21";
            this.line21.Top = 0F;
            this.line21.Width = 0F;
            this.line21.X1 = 4.645669F;
            this.line21.X2 = 4.645669F;
            this.line21.Y1 = 0.2308237F;
            this.line21.Y2 = 0F;
            // 
            // line22
            // 
            this.line22.Border.BottomColor = System.Drawing.Color.Black;
            this.line22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line22.Border.LeftColor = System.Drawing.Color.Black;
            this.line22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line22.Border.RightColor = System.Drawing.Color.Black;
            this.line22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line22.Border.TopColor = System.Drawing.Color.Black;
            this.line22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line22.Height = 0.2317588F;
            this.line22.Left = 5.010417F;
            this.line22.LineWeight = 1F;
            this.line22.Name = "line22";
            this.line22.Top = 0F;
            this.line22.Width = 0F;
            this.line22.X1 = 5.010417F;
            this.line22.X2 = 5.010417F;
            this.line22.Y1 = 0.2317588F;
            this.line22.Y2 = 0F;
            // 
            // line23
            // 
            this.line23.Border.BottomColor = System.Drawing.Color.Black;
            this.line23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line23.Border.LeftColor = System.Drawing.Color.Black;
            this.line23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line23.Border.RightColor = System.Drawing.Color.Black;
            this.line23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line23.Border.TopColor = System.Drawing.Color.Black;
            this.line23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line23.Height = 0.2326938F;
            this.line23.Left = 6.3125F;
            this.line23.LineWeight = 1F;
            this.line23.Name = "line23";
            this.line23.Top = 0F;
            this.line23.Width = 0F;
            this.line23.X1 = 6.3125F;
            this.line23.X2 = 6.3125F;
            this.line23.Y1 = 0.2326938F;
            this.line23.Y2 = 0F;
            // 
            // line24
            // 
            this.line24.Border.BottomColor = System.Drawing.Color.Black;
            this.line24.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line24.Border.LeftColor = System.Drawing.Color.Black;
            this.line24.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line24.Border.RightColor = System.Drawing.Color.Black;
            this.line24.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line24.Border.TopColor = System.Drawing.Color.Black;
            this.line24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line24.Height = 0.2260175F;
            this.line24.Left = 6.791667F;
            this.line24.LineWeight = 1F;
            this.line24.Name = "line24";
            this.line24.Top = 0F;
            this.line24.Width = 0F;
            this.line24.X1 = 6.791667F;
            this.line24.X2 = 6.791667F;
            this.line24.Y1 = 0.2260175F;
            this.line24.Y2 = 0F;
            // 
            // line25
            // 
            this.line25.Border.BottomColor = System.Drawing.Color.Black;
            this.line25.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line25.Border.LeftColor = System.Drawing.Color.Black;
            this.line25.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line25.Border.RightColor = System.Drawing.Color.Black;
            this.line25.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line25.Border.TopColor = System.Drawing.Color.Black;
            this.line25.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line25.Height = 0.2250824F;
            this.line25.Left = 7.657481F;
            this.line25.LineWeight = 1F;
            this.line25.Name = "line25";
            this.line25.Top = 0F;
            this.line25.Width = 0F;
            this.line25.X1 = 7.657481F;
            this.line25.X2 = 7.657481F;
            this.line25.Y1 = 0.2250824F;
            this.line25.Y2 = 0F;
            // 
            // ReportHeader
            // 
            this.ReportHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arlblHeader,
            this.arlblPrintDate,
            this.arlblTypeOfBookings,
            this.arlblCustomer,
            this.arlblPrintInfo1,
            this.arlblPrintInfo2,
            this.arlblPrintInfo3,
            this.arlblPrintInfo4,
            this.arpictureLogo,
            this.arlblPrintInfo5,
            this.arlblPrintInfo6,
            this.arlblCustomerNumber});
            this.ReportHeader.Height = 2.15625F;
            this.ReportHeader.Name = "ReportHeader";
            this.ReportHeader.Format += new System.EventHandler(this.ReportHeader_Format);
            // 
            // arlblHeader
            // 
            this.arlblHeader.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Border.RightColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Border.TopColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Height = 0.2F;
            this.arlblHeader.HyperLink = null;
            this.arlblHeader.Left = 4.75F;
            this.arlblHeader.Name = "arlblHeader";
            this.arlblHeader.Style = "ddo-char-set: 0; font-weight: bold; font-size: 12pt; ";
            this.arlblHeader.Text = "Bookings";
            this.arlblHeader.Top = 0F;
            this.arlblHeader.Width = 2.32874F;
            // 
            // arlblPrintDate
            // 
            this.arlblPrintDate.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPrintDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintDate.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPrintDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintDate.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPrintDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintDate.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPrintDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintDate.Height = 0.2F;
            this.arlblPrintDate.HyperLink = null;
            this.arlblPrintDate.Left = 4.75F;
            this.arlblPrintDate.Name = "arlblPrintDate";
            this.arlblPrintDate.Style = "ddo-char-set: 0; ";
            this.arlblPrintDate.Text = "Date ";
            this.arlblPrintDate.Top = 0.5F;
            this.arlblPrintDate.Width = 2.32874F;
            // 
            // arlblTypeOfBookings
            // 
            this.arlblTypeOfBookings.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblTypeOfBookings.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTypeOfBookings.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblTypeOfBookings.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTypeOfBookings.Border.RightColor = System.Drawing.Color.Black;
            this.arlblTypeOfBookings.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTypeOfBookings.Border.TopColor = System.Drawing.Color.Black;
            this.arlblTypeOfBookings.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTypeOfBookings.Height = 0.2F;
            this.arlblTypeOfBookings.HyperLink = null;
            this.arlblTypeOfBookings.Left = 4.75F;
            this.arlblTypeOfBookings.Name = "arlblTypeOfBookings";
            this.arlblTypeOfBookings.Style = "ddo-char-set: 0; ";
            this.arlblTypeOfBookings.Text = "Type:";
            this.arlblTypeOfBookings.Top = 0.6875F;
            this.arlblTypeOfBookings.Width = 2.337599F;
            // 
            // arlblCustomer
            // 
            this.arlblCustomer.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblCustomer.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustomer.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblCustomer.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustomer.Border.RightColor = System.Drawing.Color.Black;
            this.arlblCustomer.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustomer.Border.TopColor = System.Drawing.Color.Black;
            this.arlblCustomer.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustomer.Height = 0.88749F;
            this.arlblCustomer.HyperLink = null;
            this.arlblCustomer.Left = 4.75F;
            this.arlblCustomer.Name = "arlblCustomer";
            this.arlblCustomer.Style = "ddo-char-set: 0; ";
            this.arlblCustomer.Text = "Customer";
            this.arlblCustomer.Top = 1.10351F;
            this.arlblCustomer.Width = 2.755906F;
            // 
            // arlblPrintInfo1
            // 
            this.arlblPrintInfo1.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPrintInfo1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo1.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPrintInfo1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo1.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPrintInfo1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo1.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPrintInfo1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo1.Height = 0.2F;
            this.arlblPrintInfo1.HyperLink = null;
            this.arlblPrintInfo1.Left = 0.9227361F;
            this.arlblPrintInfo1.Name = "arlblPrintInfo1";
            this.arlblPrintInfo1.Style = "ddo-char-set: 0; ";
            this.arlblPrintInfo1.Text = "";
            this.arlblPrintInfo1.Top = 0F;
            this.arlblPrintInfo1.Width = 3.395669F;
            // 
            // arlblPrintInfo2
            // 
            this.arlblPrintInfo2.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPrintInfo2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo2.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPrintInfo2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo2.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPrintInfo2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo2.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPrintInfo2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo2.Height = 0.2F;
            this.arlblPrintInfo2.HyperLink = null;
            this.arlblPrintInfo2.Left = 0.9227361F;
            this.arlblPrintInfo2.Name = "arlblPrintInfo2";
            this.arlblPrintInfo2.Style = "ddo-char-set: 0; ";
            this.arlblPrintInfo2.Text = "";
            this.arlblPrintInfo2.Top = 0.2091535F;
            this.arlblPrintInfo2.Width = 3.395669F;
            // 
            // arlblPrintInfo3
            // 
            this.arlblPrintInfo3.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPrintInfo3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo3.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPrintInfo3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo3.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPrintInfo3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo3.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPrintInfo3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo3.Height = 0.2F;
            this.arlblPrintInfo3.HyperLink = null;
            this.arlblPrintInfo3.Left = 0.9227361F;
            this.arlblPrintInfo3.Name = "arlblPrintInfo3";
            this.arlblPrintInfo3.Style = "ddo-char-set: 0; ";
            this.arlblPrintInfo3.Text = "";
            this.arlblPrintInfo3.Top = 0.4183071F;
            this.arlblPrintInfo3.Width = 3.395669F;
            // 
            // arlblPrintInfo4
            // 
            this.arlblPrintInfo4.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPrintInfo4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo4.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPrintInfo4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo4.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPrintInfo4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo4.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPrintInfo4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo4.Height = 0.2F;
            this.arlblPrintInfo4.HyperLink = null;
            this.arlblPrintInfo4.Left = 0.9227361F;
            this.arlblPrintInfo4.Name = "arlblPrintInfo4";
            this.arlblPrintInfo4.Style = "ddo-char-set: 0; ";
            this.arlblPrintInfo4.Text = "";
            this.arlblPrintInfo4.Top = 0.6274606F;
            this.arlblPrintInfo4.Width = 3.395669F;
            // 
            // arpictureLogo
            // 
            this.arpictureLogo.Border.BottomColor = System.Drawing.Color.Black;
            this.arpictureLogo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arpictureLogo.Border.LeftColor = System.Drawing.Color.Black;
            this.arpictureLogo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arpictureLogo.Border.RightColor = System.Drawing.Color.Black;
            this.arpictureLogo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arpictureLogo.Border.TopColor = System.Drawing.Color.Black;
            this.arpictureLogo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arpictureLogo.Height = 0.9055118F;
            this.arpictureLogo.Image = null;
            this.arpictureLogo.ImageData = null;
            this.arpictureLogo.Left = -1.46665E-09F;
            this.arpictureLogo.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.arpictureLogo.LineWeight = 0F;
            this.arpictureLogo.Name = "arpictureLogo";
            this.arpictureLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom;
            this.arpictureLogo.Top = 0.00237861F;
            this.arpictureLogo.Width = 0.9055118F;
            // 
            // arlblPrintInfo5
            // 
            this.arlblPrintInfo5.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPrintInfo5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo5.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPrintInfo5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo5.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPrintInfo5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo5.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPrintInfo5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo5.Height = 0.2007874F;
            this.arlblPrintInfo5.HyperLink = null;
            this.arlblPrintInfo5.Left = 0.9270833F;
            this.arlblPrintInfo5.Name = "arlblPrintInfo5";
            this.arlblPrintInfo5.Style = "";
            this.arlblPrintInfo5.Text = "";
            this.arlblPrintInfo5.Top = 0.8125F;
            this.arlblPrintInfo5.Width = 3.395833F;
            // 
            // arlblPrintInfo6
            // 
            this.arlblPrintInfo6.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPrintInfo6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo6.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPrintInfo6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo6.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPrintInfo6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo6.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPrintInfo6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintInfo6.Height = 0.1979167F;
            this.arlblPrintInfo6.HyperLink = null;
            this.arlblPrintInfo6.Left = 0.9270833F;
            this.arlblPrintInfo6.Name = "arlblPrintInfo6";
            this.arlblPrintInfo6.Style = "";
            this.arlblPrintInfo6.Text = "";
            this.arlblPrintInfo6.Top = 1F;
            this.arlblPrintInfo6.Width = 3.40625F;
            // 
            // ReportFooter
            // 
            this.ReportFooter.Height = 0.25F;
            this.ReportFooter.Name = "ReportFooter";
            // 
            // PageHeader
            // 
            this.PageHeader.CanShrink = true;
            this.PageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arlblEmployeeNo,
            this.arlblDay,
            this.arlblDate,
            this.arlblEmployee,
            this.arlblQuickCall,
            this.arlblLength,
            this.arlblDescription,
            this.arlblMoves,
            this.arlblAnnounced,
            this.Line1,
            this.arlblTime,
            this.line13,
            this.line2,
            this.line3,
            this.line8,
            this.line9,
            this.line4,
            this.line12,
            this.line5,
            this.line6,
            this.line7,
            this.line11,
            this.line10});
            this.PageHeader.Height = 0.3645833F;
            this.PageHeader.Name = "PageHeader";
            // 
            // arlblEmployeeNo
            // 
            this.arlblEmployeeNo.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblEmployeeNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblEmployeeNo.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblEmployeeNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblEmployeeNo.Border.RightColor = System.Drawing.Color.Black;
            this.arlblEmployeeNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblEmployeeNo.Border.TopColor = System.Drawing.Color.Black;
            this.arlblEmployeeNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblEmployeeNo.Height = 0.2F;
            this.arlblEmployeeNo.HyperLink = null;
            this.arlblEmployeeNo.Left = 0.0123F;
            this.arlblEmployeeNo.Name = "arlblEmployeeNo";
            this.arlblEmployeeNo.Style = "ddo-char-set: 0; font-weight: bold; ";
            this.arlblEmployeeNo.Text = "Prov.";
            this.arlblEmployeeNo.Top = -2.34664E-08F;
            this.arlblEmployeeNo.Width = 0.4306102F;
            // 
            // arlblDay
            // 
            this.arlblDay.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblDay.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDay.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblDay.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDay.Border.RightColor = System.Drawing.Color.Black;
            this.arlblDay.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDay.Border.TopColor = System.Drawing.Color.Black;
            this.arlblDay.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDay.Height = 0.2F;
            this.arlblDay.HyperLink = null;
            this.arlblDay.Left = 2.399115F;
            this.arlblDay.Name = "arlblDay";
            this.arlblDay.Style = "ddo-char-set: 0; font-weight: bold; ";
            this.arlblDay.Text = "Day";
            this.arlblDay.Top = -2.34664E-08F;
            this.arlblDay.Width = 0.615F;
            // 
            // arlblDate
            // 
            this.arlblDate.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Border.RightColor = System.Drawing.Color.Black;
            this.arlblDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Border.TopColor = System.Drawing.Color.Black;
            this.arlblDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Height = 0.2F;
            this.arlblDate.HyperLink = null;
            this.arlblDate.Left = 3.0625F;
            this.arlblDate.Name = "arlblDate";
            this.arlblDate.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblDate.Text = "Date";
            this.arlblDate.Top = 0F;
            this.arlblDate.Width = 0.75F;
            // 
            // arlblEmployee
            // 
            this.arlblEmployee.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblEmployee.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblEmployee.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblEmployee.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblEmployee.Border.RightColor = System.Drawing.Color.Black;
            this.arlblEmployee.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblEmployee.Border.TopColor = System.Drawing.Color.Black;
            this.arlblEmployee.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblEmployee.Height = 0.2F;
            this.arlblEmployee.HyperLink = null;
            this.arlblEmployee.Left = 0.4183071F;
            this.arlblEmployee.Name = "arlblEmployee";
            this.arlblEmployee.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt; ";
            this.arlblEmployee.Text = "Employee";
            this.arlblEmployee.Top = -2.34664E-08F;
            this.arlblEmployee.Width = 1.943898F;
            // 
            // arlblQuickCall
            // 
            this.arlblQuickCall.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblQuickCall.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblQuickCall.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblQuickCall.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblQuickCall.Border.RightColor = System.Drawing.Color.Black;
            this.arlblQuickCall.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblQuickCall.Border.TopColor = System.Drawing.Color.Black;
            this.arlblQuickCall.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblQuickCall.Height = 0.2F;
            this.arlblQuickCall.HyperLink = null;
            this.arlblQuickCall.Left = 4.601377F;
            this.arlblQuickCall.Name = "arlblQuickCall";
            this.arlblQuickCall.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 9.75pt; ";
            this.arlblQuickCall.Text = "QC";
            this.arlblQuickCall.Top = 0F;
            this.arlblQuickCall.Width = 0.4429145F;
            // 
            // arlblLength
            // 
            this.arlblLength.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblLength.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblLength.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblLength.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblLength.Border.RightColor = System.Drawing.Color.Black;
            this.arlblLength.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblLength.Border.TopColor = System.Drawing.Color.Black;
            this.arlblLength.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblLength.Height = 0.2F;
            this.arlblLength.HyperLink = null;
            this.arlblLength.Left = 4.25F;
            this.arlblLength.Name = "arlblLength";
            this.arlblLength.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; ";
            this.arlblLength.Text = "Min";
            this.arlblLength.Top = 0F;
            this.arlblLength.Width = 0.3444881F;
            // 
            // arlblDescription
            // 
            this.arlblDescription.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblDescription.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDescription.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblDescription.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDescription.Border.RightColor = System.Drawing.Color.Black;
            this.arlblDescription.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDescription.Border.TopColor = System.Drawing.Color.Black;
            this.arlblDescription.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDescription.Height = 0.2F;
            this.arlblDescription.HyperLink = null;
            this.arlblDescription.Left = 5.068898F;
            this.arlblDescription.Name = "arlblDescription";
            this.arlblDescription.Style = "ddo-char-set: 0; font-weight: bold; ";
            this.arlblDescription.Text = "Description";
            this.arlblDescription.Top = 0F;
            this.arlblDescription.Width = 1.13189F;
            // 
            // arlblMoves
            // 
            this.arlblMoves.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblMoves.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblMoves.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblMoves.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblMoves.Border.RightColor = System.Drawing.Color.Black;
            this.arlblMoves.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblMoves.Border.TopColor = System.Drawing.Color.Black;
            this.arlblMoves.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblMoves.Height = 0.2F;
            this.arlblMoves.HyperLink = null;
            this.arlblMoves.Left = 6.243848F;
            this.arlblMoves.Name = "arlblMoves";
            this.arlblMoves.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 9.75pt; ";
            this.arlblMoves.Text = "Moves";
            this.arlblMoves.Top = -2.34664E-08F;
            this.arlblMoves.Width = 0.5167322F;
            // 
            // arlblAnnounced
            // 
            this.arlblAnnounced.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblAnnounced.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAnnounced.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblAnnounced.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAnnounced.Border.RightColor = System.Drawing.Color.Black;
            this.arlblAnnounced.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAnnounced.Border.TopColor = System.Drawing.Color.Black;
            this.arlblAnnounced.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAnnounced.Height = 0.2F;
            this.arlblAnnounced.HyperLink = null;
            this.arlblAnnounced.Left = 6.803642F;
            this.arlblAnnounced.Name = "arlblAnnounced";
            this.arlblAnnounced.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 9.75pt; ";
            this.arlblAnnounced.Text = "Reminder";
            this.arlblAnnounced.Top = -2.34664E-08F;
            this.arlblAnnounced.Width = 0.8366139F;
            // 
            // Line1
            // 
            this.Line1.Border.BottomColor = System.Drawing.Color.Black;
            this.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.Line1.Border.LeftColor = System.Drawing.Color.Black;
            this.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.Line1.Border.RightColor = System.Drawing.Color.Black;
            this.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.Line1.Border.TopColor = System.Drawing.Color.Black;
            this.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.Line1.Height = 1.698732E-06F;
            this.Line1.Left = 0F;
            this.Line1.LineWeight = 1F;
            this.Line1.Name = "Line1";
            this.Line1.Top = 0.2280987F;
            this.Line1.Width = 7.652563F;
            this.Line1.X1 = 7.652563F;
            this.Line1.X2 = 0F;
            this.Line1.Y1 = 0.2281004F;
            this.Line1.Y2 = 0.2280987F;
            // 
            // arlblTime
            // 
            this.arlblTime.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblTime.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTime.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblTime.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTime.Border.RightColor = System.Drawing.Color.Black;
            this.arlblTime.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTime.Border.TopColor = System.Drawing.Color.Black;
            this.arlblTime.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblTime.Height = 0.2F;
            this.arlblTime.HyperLink = null;
            this.arlblTime.Left = 3.833333F;
            this.arlblTime.Name = "arlblTime";
            this.arlblTime.Style = "font-weight: bold; ";
            this.arlblTime.Text = "Time";
            this.arlblTime.Top = 0F;
            this.arlblTime.Width = 0.39F;
            // 
            // line13
            // 
            this.line13.Border.BottomColor = System.Drawing.Color.Black;
            this.line13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line13.Border.LeftColor = System.Drawing.Color.Black;
            this.line13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line13.Border.RightColor = System.Drawing.Color.Black;
            this.line13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line13.Border.TopColor = System.Drawing.Color.Black;
            this.line13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line13.Height = 0F;
            this.line13.Left = 0.01041667F;
            this.line13.LineWeight = 1F;
            this.line13.Name = "line13";
            this.line13.Top = 0F;
            this.line13.Width = 7.652564F;
            this.line13.X1 = 7.66298F;
            this.line13.X2 = 0.01041667F;
            this.line13.Y1 = 0F;
            this.line13.Y2 = 0F;
            // 
            // line2
            // 
            this.line2.Border.BottomColor = System.Drawing.Color.Black;
            this.line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line2.Border.LeftColor = System.Drawing.Color.Black;
            this.line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line2.Border.RightColor = System.Drawing.Color.Black;
            this.line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line2.Border.TopColor = System.Drawing.Color.Black;
            this.line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line2.Height = 0.2280184F;
            this.line2.Left = 0F;
            this.line2.LineWeight = 1F;
            this.line2.Name = "line2";
            this.line2.Top = 0F;
            this.line2.Width = 0F;
            this.line2.X1 = 0F;
            this.line2.X2 = 0F;
            this.line2.Y1 = 0.2280184F;
            this.line2.Y2 = 0F;
            // 
            // line3
            // 
            this.line3.Border.BottomColor = System.Drawing.Color.Black;
            this.line3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line3.Border.LeftColor = System.Drawing.Color.Black;
            this.line3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line3.Border.RightColor = System.Drawing.Color.Black;
            this.line3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line3.Border.TopColor = System.Drawing.Color.Black;
            this.line3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line3.Height = 0.2289535F;
            this.line3.Left = 0.40625F;
            this.line3.LineWeight = 1F;
            this.line3.Name = "line3";
            this.line3.Top = 0F;
            this.line3.Width = 0F;
            this.line3.X1 = 0.40625F;
            this.line3.X2 = 0.40625F;
            this.line3.Y1 = 0.2289535F;
            this.line3.Y2 = 0F;
            // 
            // line8
            // 
            this.line8.Border.BottomColor = System.Drawing.Color.Black;
            this.line8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line8.Border.LeftColor = System.Drawing.Color.Black;
            this.line8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line8.Border.RightColor = System.Drawing.Color.Black;
            this.line8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line8.Border.TopColor = System.Drawing.Color.Black;
            this.line8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line8.Height = 0.2336289F;
            this.line8.Left = 2.395833F;
            this.line8.LineWeight = 1F;
            this.line8.Name = "line8";
            this.line8.Top = 0F;
            this.line8.Width = 0F;
            this.line8.X1 = 2.395833F;
            this.line8.X2 = 2.395833F;
            this.line8.Y1 = 0.2336289F;
            this.line8.Y2 = 0F;
            // 
            // line9
            // 
            this.line9.Border.BottomColor = System.Drawing.Color.Black;
            this.line9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line9.Border.LeftColor = System.Drawing.Color.Black;
            this.line9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line9.Border.RightColor = System.Drawing.Color.Black;
            this.line9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line9.Border.TopColor = System.Drawing.Color.Black;
            this.line9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line9.Height = 0.2241473F;
            this.line9.Left = 3.041667F;
            this.line9.LineWeight = 1F;
            this.line9.Name = "line9";
            this.line9.Top = 0F;
            this.line9.Width = 0F;
            this.line9.X1 = 3.041667F;
            this.line9.X2 = 3.041667F;
            this.line9.Y1 = 0.2241473F;
            this.line9.Y2 = 0F;
            // 
            // line4
            // 
            this.line4.Border.BottomColor = System.Drawing.Color.Black;
            this.line4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line4.Border.LeftColor = System.Drawing.Color.Black;
            this.line4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line4.Border.RightColor = System.Drawing.Color.Black;
            this.line4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line4.Border.TopColor = System.Drawing.Color.Black;
            this.line4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line4.Height = 0.2298886F;
            this.line4.Left = 3.8125F;
            this.line4.LineWeight = 1F;
            this.line4.Name = "line4";
            this.line4.Top = 0F;
            this.line4.Width = 0F;
            this.line4.X1 = 3.8125F;
            this.line4.X2 = 3.8125F;
            this.line4.Y1 = 0.2298886F;
            this.line4.Y2 = 0F;
            // 
            // line12
            // 
            this.line12.Border.BottomColor = System.Drawing.Color.Black;
            this.line12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line12.Border.LeftColor = System.Drawing.Color.Black;
            this.line12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line12.Border.RightColor = System.Drawing.Color.Black;
            this.line12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line12.Border.TopColor = System.Drawing.Color.Black;
            this.line12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line12.Height = 0.2269526F;
            this.line12.Left = 4.3125F;
            this.line12.LineWeight = 1F;
            this.line12.Name = "line12";
            this.line12.Top = 0F;
            this.line12.Width = 0F;
            this.line12.X1 = 4.3125F;
            this.line12.X2 = 4.3125F;
            this.line12.Y1 = 0.2269526F;
            this.line12.Y2 = 0F;
            // 
            // line5
            // 
            this.line5.Border.BottomColor = System.Drawing.Color.Black;
            this.line5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line5.Border.LeftColor = System.Drawing.Color.Black;
            this.line5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line5.Border.RightColor = System.Drawing.Color.Black;
            this.line5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line5.Border.TopColor = System.Drawing.Color.Black;
            this.line5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line5.Height = 0.2308237F;
            this.line5.Left = 4.645833F;
            this.line5.LineWeight = 1F;
            this.line5.Name = "line5";
            this.line5.Top = 0F;
            this.line5.Width = 0F;
            this.line5.X1 = 4.645833F;
            this.line5.X2 = 4.645833F;
            this.line5.Y1 = 0.2308237F;
            this.line5.Y2 = 0F;
            // 
            // line6
            // 
            this.line6.Border.BottomColor = System.Drawing.Color.Black;
            this.line6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line6.Border.LeftColor = System.Drawing.Color.Black;
            this.line6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line6.Border.RightColor = System.Drawing.Color.Black;
            this.line6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line6.Border.TopColor = System.Drawing.Color.Black;
            this.line6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line6.Height = 0.2317588F;
            this.line6.Left = 5.011811F;
            this.line6.LineWeight = 1F;
            this.line6.Name = "line6";
            this.line6.Top = 0F;
            this.line6.Width = 0F;
            this.line6.X1 = 5.011811F;
            this.line6.X2 = 5.011811F;
            this.line6.Y1 = 0.2317588F;
            this.line6.Y2 = 0F;
            // 
            // line7
            // 
            this.line7.Border.BottomColor = System.Drawing.Color.Black;
            this.line7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line7.Border.LeftColor = System.Drawing.Color.Black;
            this.line7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line7.Border.RightColor = System.Drawing.Color.Black;
            this.line7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line7.Border.TopColor = System.Drawing.Color.Black;
            this.line7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line7.Height = 0.2326938F;
            this.line7.Left = 6.31127F;
            this.line7.LineWeight = 1F;
            this.line7.Name = "line7";
            this.line7.Top = 0F;
            this.line7.Width = 0F;
            this.line7.X1 = 6.31127F;
            this.line7.X2 = 6.31127F;
            this.line7.Y1 = 0.2326938F;
            this.line7.Y2 = 0F;
            // 
            // line11
            // 
            this.line11.Border.BottomColor = System.Drawing.Color.Black;
            this.line11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line11.Border.LeftColor = System.Drawing.Color.Black;
            this.line11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line11.Border.RightColor = System.Drawing.Color.Black;
            this.line11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line11.Border.TopColor = System.Drawing.Color.Black;
            this.line11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line11.Height = 0.2260175F;
            this.line11.Left = 6.791667F;
            this.line11.LineWeight = 1F;
            this.line11.Name = "line11";
            this.line11.Top = 0F;
            this.line11.Width = 0F;
            this.line11.X1 = 6.791667F;
            this.line11.X2 = 6.791667F;
            this.line11.Y1 = 0.2260175F;
            this.line11.Y2 = 0F;
            // 
            // line10
            // 
            this.line10.Border.BottomColor = System.Drawing.Color.Black;
            this.line10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line10.Border.LeftColor = System.Drawing.Color.Black;
            this.line10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line10.Border.RightColor = System.Drawing.Color.Black;
            this.line10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line10.Border.TopColor = System.Drawing.Color.Black;
            this.line10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line10.Height = 0.2250824F;
            this.line10.Left = 7.65625F;
            this.line10.LineWeight = 1F;
            this.line10.Name = "line10";
            this.line10.Top = 0F;
            this.line10.Width = 0F;
            this.line10.X1 = 7.65625F;
            this.line10.X2 = 7.65625F;
            this.line10.Y1 = 0.2250824F;
            this.line10.Y2 = 0F;
            // 
            // PageFooter
            // 
            this.PageFooter.Height = 0F;
            this.PageFooter.Name = "PageFooter";
            // 
            // arlblCustomerNumber
            // 
            this.arlblCustomerNumber.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblCustomerNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustomerNumber.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblCustomerNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustomerNumber.Border.RightColor = System.Drawing.Color.Black;
            this.arlblCustomerNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustomerNumber.Border.TopColor = System.Drawing.Color.Black;
            this.arlblCustomerNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCustomerNumber.Height = 0.2F;
            this.arlblCustomerNumber.HyperLink = null;
            this.arlblCustomerNumber.Left = 4.75F;
            this.arlblCustomerNumber.Name = "arlblCustomerNumber";
            this.arlblCustomerNumber.Style = "ddo-char-set: 0; text-align: left; ";
            this.arlblCustomerNumber.Text = "CustomerNumber";
            this.arlblCustomerNumber.Top = 0.3125F;
            this.arlblCustomerNumber.Width = 2.32874F;
            // 
            // rptAppointments
            // 
            this.MasterReport = false;
            this.PageSettings.Margins.Bottom = 0.5277778F;
            this.PageSettings.Margins.Left = 0.2520833F;
            this.PageSettings.Margins.Right = 0.2361111F;
            this.PageSettings.Margins.Top = 0.5277778F;
            this.PageSettings.PaperHeight = 11.69F;
            this.PageSettings.PaperWidth = 8.27F;
            this.PrintWidth = 7.673229F;
            this.Sections.Add(this.ReportHeader);
            this.Sections.Add(this.PageHeader);
            this.Sections.Add(this.Detail);
            this.Sections.Add(this.PageFooter);
            this.Sections.Add(this.ReportFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; ", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"));
            this.FetchData += new DataDynamics.ActiveReports.ActiveReport.FetchEventHandler(this.rptAppointments_FetchData);
            this.ReportStart += new System.EventHandler(this.rptAppointments_ReportStart);
            ((System.ComponentModel.ISupportInitialize)(this.artxtEmployeeNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtEmployee)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDayOfWeek)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDuration)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDescription)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arChkQC)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtMoved)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAnnounced)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblTypeOfBookings)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCustomer)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arpictureLogo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblEmployeeNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDay)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblEmployee)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblQuickCall)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblLength)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDescription)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblMoves)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAnnounced)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCustomerNumber)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }
    }
}
