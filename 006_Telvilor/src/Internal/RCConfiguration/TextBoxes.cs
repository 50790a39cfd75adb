/*
 * Wraps the TextBox children of a TextBoxes element. XmlElement on the list turns each TextBox
 * child into one list item, and the list starts empty rather than null.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Telvilor.Internal.RCConfiguration
{
    /// <summary>
    /// External object
    /// </summary>
    public class TextBoxes
    {
        [XmlElement("TextBox")]
        public List<Telvilor.Internal.RCConfiguration.Controls.TextBox> Controls;

        public TextBoxes() {
            Controls = new List<Telvilor.Internal.RCConfiguration.Controls.TextBox>();
        }
    }
}
