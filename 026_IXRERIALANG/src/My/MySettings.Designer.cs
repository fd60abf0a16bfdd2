using System.Configuration;

namespace IXRERIA.LANG.My
{
    // The part's settings: WriteNewTXT2File turns on the logging of untranslated phrases to Langnew.txt.
    internal sealed partial class MySettings : ApplicationSettingsBase
    {
        private static MySettings defaultInstance = (MySettings)Synchronized(new MySettings());

        public static MySettings Default
        {
            get { return defaultInstance; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("False")]
        public bool WriteNewTXT2File
        {
            get { return (bool)this["WriteNewTXT2File"]; }
            set { this["WriteNewTXT2File"] = value; }
        }
    }
}
