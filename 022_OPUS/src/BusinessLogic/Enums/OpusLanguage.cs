// For its callers (017's auto reader: OpusLanguage, and the same index under the names LanguageEnum, enumLang and
// Languages): the program's language index, numbered as OpusGlobal.GetOpusLanguage gives it (Norway 0, Sweden 1,
// Denmark 2, Finland 3, UK 4, others 5).
namespace OPUS.BusinessLogic.Enums
{
    public enum OpusLanguage
    {
        Norway = 0,
        No = 0,
        Sweden = 1,
        Sv = 1,
        Se = 1,
        Swedish = 1,
        Denmark = 2,
        Finland = 3,
        Fi = 3,
        Finnish = 3,
        England = 4,
        Iceland = 5,
        Is = 5,
    }
}
