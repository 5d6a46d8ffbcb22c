namespace CommonFrontEnd.SharedMemories
{
    public class PartitionInfo
    {
    }
}
