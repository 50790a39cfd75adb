/*
 * Wraps the Image children of an Images element. XmlElement on the list turns each Image child
 * into one list item, and the list starts empty rather than null.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Telvilor.Internal.RCConfiguration
{
    /// <summary>
    /// External object
    /// </summary>
    public class Images
    {
        [XmlElement("Image")]
        public List<Telvilor.Internal.RCConfiguration.Controls.Image> Controls;

        public Images() {
            Controls = new List<Telvilor.Internal.RCConfiguration.Controls.Image>();
        }
    }
}
