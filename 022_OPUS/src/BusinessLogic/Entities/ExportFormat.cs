/*
 * Wraps an export format enum value with a numeric ID and a default flag, and turns the value into
 * a localized display name. Setting IDEnum also writes ID, so the two stay aligned when the enum
 * side is assigned. ToString and DisplayName share one lookup into the resource strings.
 */
using System;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Entities
{
    public class ExportFormat
    {
        private ExportFormatEnum idEnum;
        public ExportFormatEnum IDEnum
        {
            get { return idEnum; }
            set
            {
                idEnum = value;
                ID = (int)idEnum;
            }
        }
        public bool IsDefault { get; set; }
        /// <summary>
        /// Assigning ID directly does not change IDEnum, so only the IDEnum setter keeps both in
        /// step.
        /// </summary>
        public int ID { get; set; }
        public override string ToString()
        {
            switch (IDEnum)
            {
                case ExportFormatEnum.OPUS_DEFAULT:
                    return OPUS.BusinessLogic.Properties.Resources.ExportFormatOpusDefault;
                case ExportFormatEnum.INKASSO_DIREKT:
                    return OPUS.BusinessLogic.Properties.Resources.ExportFormatInkassoDirekt;
                case ExportFormatEnum.CREDICARE:
                    return OPUS.BusinessLogic.Properties.Resources.ExportFormatCredicare;
                case ExportFormatEnum.SveaFinans:
                    return OPUS.BusinessLogic.Properties.Resources.ExportFormatSveaFinans;
                case ExportFormatEnum.Payzmart:
                    return OPUS.BusinessLogic.Properties.Resources.ExportFormatPayzmart;
                case ExportFormatEnum.PayEx:
                    return OPUS.BusinessLogic.Properties.Resources.ExportFormatPayEx;
                case ExportFormatEnum.Rivr:
                    return OPUS.BusinessLogic.Properties.Resources.ExportFormatRivr;
                // Any enum value without a case above makes ToString, and so also DisplayName,
                // throw instead of returning a name.
                default:
                    throw new Exception("Unknown enum type: " + IDEnum.ToString());
            }
        }

        public string DisplayName
        {
            get { return ToString(); }
        }
    }
}
