/*
 * Exposes the shared default settings instance through a static Settings property on a
 * module-style class, so callers reach settings without naming this class.
 */
namespace EjecucionProceso.My
{
    using System.ComponentModel.Design;
    using System.Diagnostics;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;

    [StandardModule, HideModuleName, DebuggerNonUserCode]
    internal sealed class MySettingsProperty
    {
        [HelpKeyword("My.Settings")]
        internal static EjecucionProceso.My.MySettings Settings
        {
            get
            {
                return EjecucionProceso.My.MySettings.Default;
            }
        }
    }
}
