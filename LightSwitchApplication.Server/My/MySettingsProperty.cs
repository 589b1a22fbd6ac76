/*
 * Exposes one shared application settings object: MySettingsProperty.Settings hands out
 * MySettings.Default, which is created once when MySettings is first used and marked for
 * synchronized access.
 */
namespace My
{
    
    
    [Microsoft.VisualBasic.HideModuleName()]
    [System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::Microsoft.VisualBasic.CompilerServices.StandardModuleAttribute()]
    internal sealed class MySettingsProperty
    {
        [System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")]
        internal static global::My.Settings.MySettings Settings
        {
            get
            {
                // Returns the shared instance instead of building a new one, so values read or
                // changed here are the same ones seen through MySettings.Default.
                return global::My.Settings.MySettings.Default;
            }
        }
    }
}

namespace My.Settings
{
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0" +
        ".0.0")]
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
    internal sealed class MySettings : global::System.Configuration.ApplicationSettingsBase
    {
        /// <summary>
        /// A static initializer runs once per type, so every caller shares this instance;
        /// Synchronized marks it for use from several threads.
        /// </summary>
        private static MySettings defaultInstance = ((MySettings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new MySettings())));
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public MySettings()
        {
        }
        
        public static MySettings Default
        {
            get
            {
                return defaultInstance;
            }
        }
    }
}
