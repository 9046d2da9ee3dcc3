using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Configuration;

#nullable enable

namespace ADInfoActivation.My
{
    [GeneratedCode("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.12.0.0")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    internal sealed class MySettings : ApplicationSettingsBase
    {
        private static MySettings defaultInstance = (MySettings)SettingsBase.Synchronized((SettingsBase)new MySettings());

        public MySettings()
        {
        }

        public static MySettings Default => defaultInstance;
    }
}
