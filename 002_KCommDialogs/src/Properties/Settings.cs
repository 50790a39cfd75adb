namespace KCommDialogs.Properties {
    
    // Handles the settings class's events.
    internal sealed partial class Settings {
        
        public Settings() {
            // Until an address is saved, the dialog starts from the factory default address.
            this.SettingsLoaded += (sender, e) => {
                if (string.IsNullOrEmpty(udpAddress)) udpAddress = factoryAddress;
            };
            // Mono saves a setting still at its default as empty: assign each value before saving.
            this.SettingsSaving += (sender, e) => {
                foreach (global::System.Configuration.SettingsPropertyValue value in this.PropertyValues)
                    value.PropertyValue = value.PropertyValue;
            };
        }
    }
}
