namespace KCommDialogs.Properties {
    
    // Handles the settings class's events.
    internal sealed partial class Settings {
        
        public Settings() {
            // Until an address is saved, the dialog starts from the factory default address.
            this.SettingsLoaded += (sender, e) => {
                if (string.IsNullOrEmpty(udpAddress)) udpAddress = factoryAddress;
            };
        }
    }
}
