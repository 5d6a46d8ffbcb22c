namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The gateway's message definitions and the saved window settings.
    /// </summary>
    public static class ConfigurationMasterMemory
    {
    }
}
