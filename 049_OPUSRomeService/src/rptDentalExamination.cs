// The dental examination report that ExaminationFormObject.Print fills and prints: a plain
// layout of the controls it fills (visit date, health status, the four risk boxes,
// diagnosis, recommendation, provider, patient name and number, the business's logo and print lines).
using System.Drawing;
using DataDynamics.ActiveReports;

namespace OPUS.Rome.Service
{
    /// <summary>
    /// The fields are public so that the caller can set text and check values before printing. The
    /// constructor only lays them out, and the four check boxes also get their captions there.
    /// </summary>
    public class rptDentalExamination : ActiveReport
    {
        public PageHeader pageHeader = new PageHeader();
        public Detail detail = new Detail();
        public PageFooter pageFooter = new PageFooter();
        public Picture pic1 = new Picture();
        public Label arlblPrintInfo1 = new Label();
        public Label arlblPrintInfo2 = new Label();
        public Label arlblPrintInfo3 = new Label();
        public Label arlblPrintInfo4 = new Label();
        public TextBox artxtName = new TextBox();
        public TextBox artxtSSN = new TextBox();
        public TextBox artxtDateOfVisit = new TextBox();
        public TextBox artxtProvider = new TextBox();
        public TextBox artxtHealthStatus = new TextBox();
        public CheckBox archkDiagnosis1 = new CheckBox();
        public CheckBox archkDiagnosis2 = new CheckBox();
        public CheckBox archkDiagnosis3 = new CheckBox();
        public CheckBox archkDiagnosis4 = new CheckBox();
        public TextBox artxtDiagnosis = new TextBox();
        public TextBox artxtRecommendation = new TextBox();

        public rptDentalExamination()
        {
            // The header height of 1.2 leaves room for the picture, which is 1 high, and for the
            // four print lines, which end at 1.0.
            pageHeader.Height = 1.2f;
            Place(pageHeader, pic1, 0f, 0f, 1.5f, 1f);
            // Each print line sits at left 4 and is 0.25 high, with line i at top 0.25 * i. For
            // example, arlblPrintInfo4 sits at 0.75.
            Label[] printInfo = { arlblPrintInfo1, arlblPrintInfo2, arlblPrintInfo3, arlblPrintInfo4 };
            for (int i = 0; i < printInfo.Length; i++)
                Place(pageHeader, printInfo[i], 4f, 0.25f * i, 3f, 0.25f);

            // The order of this array sets the order of the rows from top to bottom. Row i sits at
            // top 0.3 * i, so the eleventh row, artxtRecommendation, sits at 3.0.
            ARControl[] rows = { artxtName, artxtSSN, artxtDateOfVisit, artxtProvider, artxtHealthStatus,
                archkDiagnosis1, archkDiagnosis2, archkDiagnosis3, archkDiagnosis4, artxtDiagnosis, artxtRecommendation };
            for (int i = 0; i < rows.Length; i++)
                Place(detail, rows[i], 0f, 0.3f * i, 7f, 0.3f);
            archkDiagnosis1.Text = "Caries";
            archkDiagnosis2.Text = "Malocclusion";
            archkDiagnosis3.Text = "Periodontal";
            archkDiagnosis4.Text = "Erosion";
            // The height is 0.3 * 11 = 3.3, so the last row, at top 3.0 and 0.3 high, just fits. A
            // control added to rows grows the section with it.
            detail.Height = 0.3f * rows.Length;

            // The sections are added in header, detail, footer order. The footer gets no controls.
            Sections.Add(pageHeader);
            Sections.Add(detail);
            Sections.Add(pageFooter);
        }

        /// <summary>
        /// Place sets a control's position and size in one step and adds it to the given section,
        /// so every control is placed the same way.
        /// </summary>
        private static void Place(Section section, ARControl control, float left, float top, float width, float height)
        {
            control.Location = new PointF(left, top);
            control.Size = new SizeF(width, height);
            section.Controls.Add(control);
        }
    }
}
