namespace PelraRio.RenroDor.Properties
{
    /// <summary>
    /// The nesting project settings that ProjectSettingsForm edits (Settings.settings). The
    /// spacings are stored in millimetres.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase
    {
        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));

        public static Settings Default
        {
            get { return defaultInstance; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("False")]
        public bool AllowNestingInHoles
        {
            get { return ((bool)(this["AllowNestingInHoles"])); }
            set { this["AllowNestingInHoles"] = value; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("0")]
        public double PartSpacing
        {
            get { return ((double)(this["PartSpacing"])); }
            set { this["PartSpacing"] = value; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("0")]
        public double SheetSpacing
        {
            get { return ((double)(this["SheetSpacing"])); }
            set { this["SheetSpacing"] = value; }
        }

        [global::System.Configuration.UserScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("0")]
        public int NestingAlgorithmTime
        {
            get { return ((int)(this["NestingAlgorithmTime"])); }
            set { this["NestingAlgorithmTime"] = value; }
        }
    }
}
