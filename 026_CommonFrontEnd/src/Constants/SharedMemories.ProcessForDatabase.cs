namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The connections of the settings database that a screen opens through MasterSharedMemory's
    /// data layers: the touchline's on data layer 0, the profile check boxes' on data layer 1.
    /// </summary>
    public enum ProcessForDatabase
    {
        TouchlineForm = 0,
        ShowProfileCheckBoxes = 1
    }
}
