namespace CS1504NET.My
{
    /// <summary>
    /// The settings class that MySettingsProperty.Designer.cs names; the driver keeps no settings.
    /// </summary>
    internal sealed partial class MySettings : System.Configuration.ApplicationSettingsBase
    {
        private static MySettings defaultInstance = (MySettings)Synchronized(new MySettings());

        public static MySettings Default
        {
            get { return defaultInstance; }
        }
    }
}
