using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Presenters
{
    /// <summary>
    /// Whether one document field belongs on the form for the selected insuring nation, and how
    /// visibly the record misses it when it is empty. Presenter-owned and framework-free so the
    /// rule that decides the layout is testable; the dialog only applies these flags to its own
    /// controls.
    /// </summary>
    public class EeaFieldState
    {
        /// <summary>
        /// Shown and Required are set independently. Nothing in this class stops a field from being
        /// required while hidden.
        /// </summary>
        public EeaField Field { get; set; }

        /// <summary>
        /// The field takes space on the form for the selected nation.
        /// </summary>
        public bool Shown { get; set; }

        /// <summary>
        /// The record is missing_fields when this field is empty, and the dialog marks it.
        /// </summary>
        public bool Required { get; set; }

        public EeaFieldHint Hint { get; set; }

        /// <summary>
        /// Position of the field on the European health insurance card.
        /// </summary>
        public int EhicFieldNo { get; set; }
    }
}
