/*
 * Value object for one per-clinic setting, with a copy method and value equality over clinic,
 * setting type and value, so instances can be compared or used as keys.
 */
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Model
{
    public class ClinicSetting : ICloneable<ClinicSetting>
    {
        public ClinicSetting()
        {
        }

        public ClinicSetting(int clinicId, SettingType settingType, string settingValue = null)
        {
            ClinicId = clinicId;
            SettingType = settingType;
            SettingValue = settingValue;
        }

        public int ClinicId { get; set; }

        public SettingType SettingType { get; set; }
        public string SettingValue { get; set; }

        /// <summary>
        /// Returns a new instance with the same three values; the string is shared, which is
        /// harmless because strings are immutable.
        /// </summary>
        public ClinicSetting Clone()
        {
            return new ClinicSetting
            {
                ClinicId = ClinicId,
                SettingType = SettingType,
                SettingValue = SettingValue
            };
        }

        /// <summary>
        /// Mixes the same three fields that Equals compares, so equal settings hash equally; a null
        /// SettingValue skips its step, and unchecked lets the multiplication wrap even in a
        /// checked build.
        /// </summary>
        public override int GetHashCode()
        {
            unchecked
            {
                var hashcode = 41;
                hashcode = hashcode * 59 + ClinicId.GetHashCode();
                hashcode = hashcode * 59 + SettingType.GetHashCode();
                if (SettingValue != null)
                    hashcode = hashcode * 59 + SettingValue.GetHashCode();
                return hashcode;
            }
        }

        public override bool Equals(object obj)
        {
            // Because of 'as', null or any other type returns false; SettingValue uses ordinal
            // string equality, so case differences count.
            var compareTo = obj as ClinicSetting;
            if (compareTo == null)
                return false;

            return ClinicId == compareTo.ClinicId && SettingType == compareTo.SettingType &&
                   SettingValue == compareTo.SettingValue;
        }
    }
}
