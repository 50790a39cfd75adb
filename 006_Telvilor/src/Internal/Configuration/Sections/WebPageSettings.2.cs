/*
 * Holds the room name, language, color scheme and logo file read from one settings section's key
 * pairs, with the scheme parsed into the ColorScheme enum.
 */
using System;

namespace Telvilor.Internal.Configuration.Sections
{
    public class WebPageSettings
    {
        private String _roomName;
        private String _language;
        private ColorScheme _colorScheme;
        private String _logoFile;
                 
        public String RoomName { get { return _roomName; } }
        public String Language { get { return _language; } }
        public String ColorScheme { get { return _colorScheme.ToString(); } }
        public String LogoFile { get { return _logoFile; } }

        public WebPageSettings(Section section)
        {
            Console.WriteLine("Working directory configuration section added");
            // A missing key gives null from the Hashtable indexer.
            this._roomName = (String)section.KeyPairs["Room_Name"];
            this._language = (String)section.KeyPairs["Language"];
            // Enum.Parse here is case-sensitive, so "GREEN" works but "green" throws, and a
            // missing Color_Scheme key also throws. The ColorScheme property returns the member
            // name.
            this._colorScheme = (ColorScheme)Enum.Parse(typeof(ColorScheme), 
                                             (String)section.KeyPairs["Color_Scheme"]);
            this._logoFile = (String)section.KeyPairs["Logo_File"];
            if (this._logoFile != null)
            {
                // Restores '=' and spaces written as &#61; and &#32;, e.g. "My&#32;Logo.png"
                // becomes "My Logo.png".
                this._logoFile = this._logoFile.Replace("&#61;", "=");
                this._logoFile = this._logoFile.Replace("&#32;", " ");
            }
        }
    }
}
