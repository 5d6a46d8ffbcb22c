namespace BroadcastHelper
{
    namespace Properties
    {
        [System.CodeDom.Compiler.GeneratedCode("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0")]
        internal sealed class Settings : System.Configuration.ApplicationSettingsBase
        {
            public static Settings Default
            {
                get { return defaultInstance; }
            }

            public Settings() { }

            private static Settings defaultInstance = ((Settings)(System.Configuration.SettingsBase.Synchronized(new Settings())));
        }
    }
}
