/*
 * Two distinct mode keys, each equal to its member name, that tell production settings from
 * simulation settings.
 */
namespace CommonFrontEnd.ViewModel.Settings
{
    /// <summary>
    /// Constants of INSTSettingsVM.
    /// </summary>
    public static class ColorViewBack
    {
        public const string ProductionMode = "ProductionMode";
        public const string SimulationMode = "SimulationMode";
    }
}
