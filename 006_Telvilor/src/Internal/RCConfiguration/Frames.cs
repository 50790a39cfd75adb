/*
 * Wraps the Frame children of a Frames element. XmlElement on the list turns each Frame child into
 * one list item, and the list starts empty rather than null.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Telvilor.Internal.RCConfiguration
{
    /// <summary>
    /// External object
    /// </summary>
    public class Frames
    {
        [XmlElement("Frame")]
        public List<Telvilor.Internal.RCConfiguration.Controls.Frame> Controls;

        public Frames() {
            Controls = new List<Telvilor.Internal.RCConfiguration.Controls.Frame>();
        }
    }
}
