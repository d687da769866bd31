/*
 * Numbers the information-channel actions from 0 for doing nothing to 3 for demanding action.
 */
namespace OPUS.Main
{

    public enum InfoChannelActionType
    {
        DoNothing = 0,
        Inform = 1,
        CriticalInform = 2,
        DemandAction = 3
    }

}
