/*
 * Three tooth views numbered 0 to 2, so an unset field holds ALL_VIEWS.
 */
namespace OPUS.BusinessLogic.Enums.Journal
{
    public enum ToothViewsEnum
    {
        ALL_VIEWS,
        FACE,
        ROOT,
    }
}
