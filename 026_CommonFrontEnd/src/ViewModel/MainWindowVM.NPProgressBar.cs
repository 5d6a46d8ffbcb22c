using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM
    {
        /// <summary>Marks the personal download as started or done (MemoryManager.LoadNPProgressBar).</summary>
        public static void LoadNPProgressBar(bool load)
        {
            MemoryManager.LoadNPProgressBar = load;
        }
    }
}
