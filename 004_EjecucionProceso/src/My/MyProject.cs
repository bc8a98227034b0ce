namespace EjecucionProceso.My
{
    /// <summary>
    /// What a Visual Basic project's My namespace gives: the shared Computer object.
    /// </summary>
    internal static class MyProject
    {
        internal static Microsoft.VisualBasic.Devices.Computer Computer { get; } = new Microsoft.VisualBasic.Devices.Computer();
    }

    /// <summary>
    /// The project's settings; it holds no setting, and Default is the one shared instance.
    /// </summary>
    internal sealed class MySettings : System.Configuration.ApplicationSettingsBase
    {
        internal static MySettings Default { get; } = (MySettings)Synchronized(new MySettings());
    }
}
