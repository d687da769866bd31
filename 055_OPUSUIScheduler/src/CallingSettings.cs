/*
 * Loads the standard notification delivery type used for calling from stored settings, scoped to
 * the active business when that business has a positive actor ID. InitializeSettings must run
 * before StandardNotification reflects stored data. Until then the field keeps its initial value.
 * Both properties only read and overwrite the loaded fields and do not write anything back to the
 * settings store.
 */
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;

namespace OPUS.UI.Scheduler
{
    public class CallingSettings : SettingHandler
    {

        #region Enums

        /// <summary>
        /// Passed to GetSetting as a byte, together with the int RecallType value, to identify the
        /// notification setting.
        /// </summary>
        public enum SettingCode : byte
        {
            Notification = 103
        }

        public enum RecallType
        {
            NotificationType = 4000,
        }

        #endregion

        #region Variablle

        /// <summary>
        /// Used only until InitializeSettings replaces it with the stored value.
        /// </summary>
        private DeliveryMessageType _standardNotification = DeliveryMessageType.SMSSystemPrinterEmail;

        private int _ownerID = 0;


        #endregion

        #region Constructor
        public void InitializeSettings()
        {
            // A fresh OpusSetting replaces any earlier one on each call, so calling this again
            // re-reads the stored value.
            Setting = new OpusSetting(false);

            _ownerID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            // A positive ID selects the owner-scoped lookup. Zero or a negative ID falls back to
            // the lookup without an owner. The raw result is cast straight to DeliveryMessageType
            // in both branches.
            if (_ownerID > 0)
            {
                _standardNotification = (DeliveryMessageType)Setting.GetSetting((int)CallingSettings.RecallType.NotificationType,
                                                                                     (byte)CallingSettings.SettingCode.Notification, _ownerID,
                                                                                     SettingType.OwnerSetting);
            }
            else
            {
                _standardNotification = (DeliveryMessageType)Setting.GetSetting((int)CallingSettings.RecallType.NotificationType,
                                                                                    (byte)CallingSettings.SettingCode.Notification);
            }

        }
        #endregion

        #region Properties
        public DeliveryMessageType StandardNotification
        {
            get
            {
                return _standardNotification;
            }
            set
            {
                _standardNotification = value;
            }
        }

        public int OwnerID
        {
            get
            {
                return _ownerID;
            }
            set
            {
                _ownerID = value;
            }
        }
        #endregion



    }
}
