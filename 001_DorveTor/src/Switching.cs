namespace DorveTor
{
    /// <summary>
    /// Starts at 1, so the default value 0 is not a named member.
    /// </summary>
    public enum Switching
    {
        SwitchingConnect = 1,
        SwitchingDisconnect,
        SwitchingUndo,
        // The names the programs use for these members.
        Connect = SwitchingConnect, Disconnect = SwitchingDisconnect,
    }
}
