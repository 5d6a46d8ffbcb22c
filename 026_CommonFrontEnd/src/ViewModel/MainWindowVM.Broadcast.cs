using BroadcastReceiver;

namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM
    {
        /// <summary>
        /// An index tick from the equity or common listener: kept in the index close memory as the front
        /// end's model and handed on to the indices handlers.
        /// </summary>
        private static void UpdateIndices(IdicesDetailsMain index)
        {
            indicesBroadCast?.Invoke(SetIndicesMemoryArray(index));
        }
    }
}
