namespace Rallavik.UI.Wpf.Interfaces
{
    /// <summary>
    /// Interface for the dynamic reports.
    /// </summary>
    internal interface iDynamicReports
    {
        /// <summary>
        /// Prints the report
        /// </summary>
        void Print();

        /// <summary>
        /// Shows the report based on the specified xml report structure
        /// </summary>
        /// <param name="xml">An xml based on the report structure for the specific user control</param>
        void Show(string xml);

        /// <summary>
        /// Creates an xml based on the current report structure (i.e the information set on the control)
        /// </summary>
        /// <returns>An xml based on the report structure</returns>
        string GetXML();

        /// <summary>
        /// Gets a journal text for the report
        /// </summary>
        /// <returns>A string containing the journal text</returns>
        string GtalsaNixText();
    }
}
