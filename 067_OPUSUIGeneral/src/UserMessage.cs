/*
 * Shows the program's modal message boxes, question dialogs and input boxes. The static
 * constructor builds one caption from the application's product name and version, and the message
 * and question methods use it as the title, while InputBox takes its own caption. A few methods
 * pause the shared PerformanceLogger measurement while their box is open. The HiddenIgnore
 * variants turn Retry into Ignore when Ctrl is held, and InputBox returns the entered text or an
 * empty string.
 */
using System;
using System.Windows.Forms;

using Microsoft.VisualBasic.Devices;
using OPUS.BusinessLogic;

namespace OPUS.UI.General
{
    public static class UserMessage
    {
        /// <summary>
        /// Title for every box shown here except InputBox. It is set once in the static constructor
        /// and exposed read-only through OpusCaption.
        /// </summary>
        private static string _resOpusCaption;

        public static string OpusCaption { get { return _resOpusCaption; } }

        /// <summary>
        /// Runs once before the class is first used. The empty string is assigned first, so the
        /// caption is "" rather than null if Translate fails.
        /// </summary>
        static UserMessage()
        {
            _resOpusCaption = "";
            Translate();
        }

        /// <summary>
        /// Pauses the PerformanceLogger measurement for as long as the modal box is open. The
        /// finally block resumes it after the result is computed, even when Show throws.
        /// </summary>
        public static DialogResult ShowInformation(string text)
        {
            try
            {
                PerformanceLogger.Instance.PauseMeasurement();
                // Asterisk shows the information icon. OK is the only button, so the result is OK.
                return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
            finally
            {
                PerformanceLogger.Instance.ResumeMeasurement();
            }
        }
        /// <summary>
        /// Unlike the overload without an owner, this one leaves the performance measurement
        /// running while the box is open.
        /// </summary>
        public static DialogResult ShowInformation(IWin32Window owner, string text)
        {
            DialogResult result = MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            return result;
        }

        /// <summary>
        /// Exclamation shows the warning icon. The measurement is not paused here.
        /// </summary>
        public static DialogResult ShowWarning(string text) {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
        }
        public static DialogResult ShowWarning(IWin32Window owner, string text) {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
        }


        /// <summary>
        /// Hand shows the error icon. The measurement is paused and resumed around the box, as in
        /// ShowInformation.
        /// </summary>
        public static DialogResult ShowError(string text)
        {
            try
            {
                PerformanceLogger.Instance.PauseMeasurement();
                return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
            finally
            {
                PerformanceLogger.Instance.ResumeMeasurement();
            }
        }
        /// <summary>
        /// Same pause and resume as the overload above, with the box owned by owner so it stays in
        /// front of that window.
        /// </summary>
        public static DialogResult ShowError(IWin32Window owner, string text)
        {
            try
            {
                PerformanceLogger.Instance.PauseMeasurement();
                return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
            finally
            {
                PerformanceLogger.Instance.ResumeMeasurement();
            }
        }

        /// <summary>
        /// Returns Abort, Retry or Ignore, whichever is clicked. None of these error boxes pause
        /// the measurement.
        /// </summary>
        public static DialogResult ShowErrorAbortRetryIgnore(string text) {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Hand);
        }
        /// <summary>
        /// defaultButton picks the button that Enter activates: Button1 is Abort, Button2 is Retry
        /// and Button3 is Ignore.
        /// </summary>
        public static DialogResult ShowErrorAbortRetryIgnore(string text, MessageBoxDefaultButton defaultButton) {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Hand, defaultButton);
        }
        public static DialogResult ShowErrorAbortRetryIgnore(IWin32Window owner, string text) {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Hand);
        }
        public static DialogResult ShowErrorAbortRetryIgnore(IWin32Window owner, string text, MessageBoxDefaultButton defaultButton) {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Hand, defaultButton);
        }

        public static DialogResult ShowErrorRetryCancel(string text) {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.RetryCancel, MessageBoxIcon.Hand);
        }
        /// <summary>
        /// Example: Button2 makes Cancel the default, so pressing Enter returns Cancel rather than
        /// Retry.
        /// </summary>
        public static DialogResult ShowErrorRetryCancel(string text, MessageBoxDefaultButton defaultButton)
        {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.RetryCancel, MessageBoxIcon.Hand, defaultButton);
        }
        public static DialogResult ShowErrorRetryCancel(IWin32Window owner, string text) {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.RetryCancel, MessageBoxIcon.Hand);
        }
        public static DialogResult ShowErrorRetryCancel(IWin32Window owner, string text, MessageBoxDefaultButton defaultButton)
        {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.RetryCancel, MessageBoxIcon.Hand, defaultButton);
        }

        /// <summary>
        /// Shows only Retry and Cancel; Ignore is reached by holding Ctrl while choosing Retry.
        /// Example: with Ctrl held, clicking Retry returns Ignore and clicking Cancel still returns
        /// Cancel.
        /// </summary>
        public static DialogResult ShowErrorRetryCancelHiddenIgnore(string text) {

            DialogResult result = System.Windows.Forms.DialogResult.None;

            result = MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.RetryCancel, MessageBoxIcon.Hand);
            // Reads the modifier state after Show returns, not at the moment of the click, so Ctrl
            // must still be down when the box closes.
            Keyboard myComputerKeyboard = new Keyboard();
            if (myComputerKeyboard.CtrlKeyDown && result == System.Windows.Forms.DialogResult.Retry)
            {
                result = DialogResult.Ignore;
            }
            return result;
        }

        /// <summary>
        /// Same Ctrl rule as the overload above, with a chosen default button.
        /// </summary>
        public static DialogResult ShowErrorRetryCancelHiddenIgnore(string text, MessageBoxDefaultButton defaultButton) {

            DialogResult result = System.Windows.Forms.DialogResult.None;

            result = MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.RetryCancel, MessageBoxIcon.Hand, defaultButton);
            Keyboard myComputerKeyboard = new Keyboard();
            if (myComputerKeyboard.CtrlKeyDown && result == System.Windows.Forms.DialogResult.Retry)
            {
                result = DialogResult.Ignore;
            }
            return result;
        }

        /// <summary>
        /// Same Ctrl rule, with the box owned by owner.
        /// </summary>
        public static DialogResult ShowErrorRetryCancelHiddenIgnore(IWin32Window owner, string text) {

            DialogResult result = System.Windows.Forms.DialogResult.None;

            result = MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.RetryCancel, MessageBoxIcon.Hand);
            Keyboard myComputerKeyboard = new Keyboard();
            if (myComputerKeyboard.CtrlKeyDown && result == System.Windows.Forms.DialogResult.Retry)
            {
                result = DialogResult.Ignore;
            }
            return result;
 
        }
        /// <summary>
        /// Same Ctrl rule, with both an owner and a default button.
        /// </summary>
        public static DialogResult ShowErrorRetryCancelHiddenIgnore(IWin32Window owner, string text, MessageBoxDefaultButton defaultButton) {

            DialogResult result = System.Windows.Forms.DialogResult.None;

            result = MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.RetryCancel, MessageBoxIcon.Hand, defaultButton);
            Keyboard myComputerKeyboard = new Keyboard();
            if (myComputerKeyboard.CtrlKeyDown && result == System.Windows.Forms.DialogResult.Retry)
            {
                result = DialogResult.Ignore;
            }
            return result;
        }

        /// <summary>
        /// Returns Yes or No, with the question-mark icon and no measurement pause.
        /// </summary>
        public static DialogResult ShowQuestion(string text) {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
        }
        public static DialogResult ShowQuestion(string text, MessageBoxDefaultButton defaultButton)
        {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, defaultButton);
        }
        public static DialogResult ShowQuestion(IWin32Window owner, string text) {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
        }
        public static DialogResult ShowQuestion(IWin32Window owner, string text, MessageBoxDefaultButton defaultButton)
        {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, defaultButton);
        }

        /// <summary>
        /// Adds Cancel, so callers must handle three results. Escape or the close button also gives
        /// Cancel.
        /// </summary>
        public static DialogResult ShowQuestionCancel(string text) {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
        }
        public static DialogResult ShowQuestionCancel(string text, MessageBoxDefaultButton defaultButton)
        {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, defaultButton);
        }
        public static DialogResult ShowQuestionCancel(IWin32Window owner, string text) {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
        }
        public static DialogResult ShowQuestionCancel(IWin32Window owner, string text, MessageBoxDefaultButton defaultButton)
        {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, defaultButton);
        }

        /// <summary>
        /// Yes/No with the warning icon instead of the question mark.
        /// </summary>
        public static DialogResult ShowWarningQuestion(string text)
        {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
        }
        public static DialogResult ShowWarningQuestion(string text, MessageBoxDefaultButton defaultButton)
        {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, defaultButton);
        }

        /// <summary>
        /// The only question method that pauses the performance measurement. It uses the same
        /// try/finally pattern as ShowError.
        /// </summary>
        public static DialogResult ShowWarningQuestion(IWin32Window owner, string text)
        {
            try
            {
                PerformanceLogger.Instance.PauseMeasurement();
                return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation);
            }
            finally
            {
                PerformanceLogger.Instance.ResumeMeasurement();
            }
        }
        public static DialogResult ShowWarningQuestion(IWin32Window owner, string text, MessageBoxDefaultButton defaultButton)
        {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, defaultButton);
        }

        public static DialogResult ShowWarningQuestionCancel(string text)
        {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation);
        }
        public static DialogResult ShowWarningQuestionCancel(string text, MessageBoxDefaultButton defaultButton) {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, defaultButton);
        }
        public static DialogResult ShowWarningQuestionCancel(IWin32Window owner, string text)
        {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation);
        }
        /// <summary>
        /// Returns OK or Cancel rather than Yes or No.
        /// </summary>
        public static DialogResult ShowWarningQuestionOKCancel(IWin32Window owner, string text)
        {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation);
        }
        public static DialogResult ShowWarningQuestionCancel(IWin32Window owner, string text, MessageBoxDefaultButton defaultButton)
        {
            return MessageBox.Show(owner, text, UserMessage._resOpusCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, defaultButton);
        }

        /// <summary>
        /// Shows frmQuestionNoYes modally with the shared caption, passing no owner. It returns
        /// whatever DialogResult the form closes with.
        /// </summary>
        public static DialogResult ShowQuestionNoYes(string question)
        {
            frmQuestionNoYes frm = new frmQuestionNoYes(_resOpusCaption, question);
            return frm.ShowDialog();
        }
        /// <summary>
        /// Same as ShowQuestionNoYes, but with frmQuestionYesCancel.
        /// </summary>
        public static DialogResult ShowQuestionYesCancel(string question)
        {
            frmQuestionYesCancel frm = new frmQuestionYesCancel(UserMessage._resOpusCaption, question);
            return frm.ShowDialog();
        }
        /// <summary>
        /// Although it shares a name with the form-based overload, this one shows a standard Yes/No
        /// MessageBox. Passing Button2 makes No the default.
        /// </summary>
        public static DialogResult ShowQuestionNoYes(string text, MessageBoxDefaultButton defaultButton)
        {
            return MessageBox.Show(text, UserMessage._resOpusCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, defaultButton);
        }

        /// <summary>
        /// Shows frmInputBox modally over owner. On OK it returns the form's Tag as a string,
        /// otherwise "", so a cancelled box and an empty entry both give "".
        /// </summary>
        public static String InputBox(IWin32Window owner, String caption, String message, String defaultValue, HorizontalAlignment ha)
        {
            frmInputBox inputBox = new frmInputBox(caption, message, defaultValue, ha);

            if (inputBox.ShowDialog(owner) == DialogResult.OK)
                return inputBox.Tag.ToString();

            return "";
        }

        public static String InputBox(IWin32Window owner, String caption, String message, String defaultValue, HorizontalAlignment ha, int height)
        {
            frmInputBox inputBox = new frmInputBox(caption, message, defaultValue, ha);
            // Height is set before ShowDialog, so the form opens at that size.
            inputBox.Height = height;

            if (inputBox.ShowDialog(owner) == DialogResult.OK)
                return inputBox.Tag.ToString();

            return "";
        }
        public static String InputBox(IWin32Window owner, String caption, String message, String defaultValue, HorizontalAlignment ha, int height, bool isPassword)
        {
            frmInputBox inputBox = new frmInputBox(caption, message, defaultValue, ha);
            inputBox.Height = height;
            // Height and isPassword are both applied before ShowDialog, while the form is not yet
            // visible.
            inputBox.SetIsPasswordField(isPassword);

            if (inputBox.ShowDialog(owner) == DialogResult.OK)
                return inputBox.Tag.ToString();

            return "";
        }

        /// <summary>
        /// As InputBox, with the box limited to the kind of text boxType names (032's BusinessUI asks a numeric code).
        /// </summary>
        public static String InputBox(IWin32Window owner, String caption, String message, String defaultValue, HorizontalAlignment ha, BoxType boxType)
        {
            frmInputBox inputBox = new frmInputBox(caption, message, defaultValue, ha);
            // Numeric-only entry is switched on only for BoxType.NumericOnly; any other BoxType
            // value passes false.
            inputBox.SetNumericOnly(boxType == BoxType.NumericOnly);

            if (inputBox.ShowDialog(owner) == DialogResult.OK)
                return inputBox.Tag.ToString();

            return "";
        }

        /// <summary>
        /// Builds the caption as ProductName, a space, then ProductVersion, which WinForms reads
        /// from the application's assembly information. If either throws, the exception message
        /// goes to Trace and the caption keeps the "" set by the static constructor.
        /// </summary>
        private static void Translate() {
            try {
                _resOpusCaption = string.Format("{0} {1}", Application.ProductName, Application.ProductVersion);
            } catch (Exception ex) {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
    }
}
