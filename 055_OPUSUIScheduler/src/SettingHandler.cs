/*
 * Abstract base that gives ISettings implementers a settable OpusSetting property backed by one
 * field.
 */
using OPUS.Global;

namespace OPUS.UI.Scheduler
{
    public abstract class SettingHandler : ISettings
    {
        OpusSetting _settings;
        public OpusSetting Setting
        {
            get { return _settings; }
            set { _settings = value; }
        }
    }
}
