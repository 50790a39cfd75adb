/*
 * Holds view attributes read from XML. XmlSerializer runs this constructor before assigning the
 * attributes that are present, so a missing Name stays empty and a missing Visible stays "1".
 */
using System.Xml.Serialization;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    public class ViewControl
    {
        [XmlAttribute("Position")]
        public string Position;
        [XmlAttribute("Size")]
        public string Size;
        [XmlAttribute("Name")]
        public string Name;
        [XmlAttribute("Visible")]
        public string Visible;

        public ViewControl() {
            Position = null;
            Size = null;
            Name = "";
            Visible = "1";
        }
    }
}
