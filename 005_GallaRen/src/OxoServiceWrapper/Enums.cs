namespace GallaRen.OxoServiceWrapper
{
    // The version-neutral enums of the wrappers. They convert to and from each service version's own
    // enum by member name; the values are those of JalteVio's CSUserStateData constants, which
    // CSTypeMapping casts to and from.
    public enum RallarexForwardType
    {
        IMMEDIATE = 0,
        NO_FORWARD = 1,
        ON_BUSY = 2,
        ON_NO_ANSWER = 3
    }

    public enum RallarexForwardTargetType
    {
        NONE = 0,
        NUMBER = 1,
        TEXT_MESSAGE = 2,
        VOICE_MAIL = 3
    }

    public enum RallarexOverflowType
    {
        NO_OVERFLOW = 0
    }

    public enum NomadicMode
    {
        LOCAL = 1,
        PRIVATE_PHONE = 2
    }
}
