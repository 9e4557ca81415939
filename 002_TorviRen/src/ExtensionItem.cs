namespace TorviRen.ExtensionItem
{
    /// <summary>
    /// Connection state of a line as its property change reports it: up and down are the line's
    /// in-service (1) and out-of-service (2) states.
    /// </summary>
    public enum aocConnectionState
    {
        ConnectionStateUp = 1,
        ConnectionStateDown = 2,
        ConnectionStateDisabled = 3,
        ConnectionStateConnecting = 4
    }
}
