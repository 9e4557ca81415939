/*
 * Declares two public enums with default values counted from zero in member order, so none is 0 in
 * each and is what an unset field of either type holds.
 */
namespace JalteVio.PhoneServiceWrapper
{
    // The version-neutral enums of the wrappers, converted from the proxies' by member name: the
    // proxies' member lists.
    public enum CallCause
    {
        none,
        busy,
        destNotObtainable,
        dnd,
        maintenance,
        notAnswered,
        overflow,
        pickupIncoming,
        pickupOutgoing,
        pickupVictim,
        redirectedIncoming,
        redirectedOutgoing,
        redirectedTo,
        transfer,
        trunksBusy,
        blocked,
        newCall,
        recall,
        makecall,
        callBack,
        callCancelled,
        forwardAlways,
        forwardBusy,
        forwardNoAnswer,
        forward,
        campOn,
        incompatibleDestination,
        redirected,
        consultation,
        singleStepConference,
        singleStepTransfer
    }

    /// <summary>
    /// Inserting a member here shifts the number of every member after it.
    /// </summary>
    public enum NumberType
    {
        none,
        boss,
        secretary,
        group,
        associate,
        voiceMail,
        voiceMailConsult
    }
}
