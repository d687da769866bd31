namespace OPUS.UI.Components
{
    /// <summary>
    /// Notifies the selection of treatments.
    /// </summary>
    public interface IDentalRecordButtonsHandler
    {
        /// <summary>
        /// Notifies the selection of a specific treatment style.
        /// </summary>
        /// <param name="style">The treatment style.</param>
        void NotifyTreatmentSelected(PaintStyle style);

        /// <summary>
        /// Notifies the selection of a specific treatment style.
        /// </summary>
        /// <param name="style">The treatment style.</param>
        /// <param name="xCode">The xCode</param>
        void NotifyTreatmentSelected(PaintStyle style, int xCode);
    }
}
