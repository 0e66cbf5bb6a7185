namespace EvtaVio.My
{
    /// <summary>The part's application settings (it keeps none); read through My.Settings.</summary>
    internal sealed class MySettings : System.Configuration.ApplicationSettingsBase
    {
        internal static MySettings Default { get; } = new MySettings();
    }
}
