/*
 * XML container that maps each repeated Led element to one entry of Controls, starting from an
 * empty list.
 */
using System.Collections.Generic;
using System.Xml.Serialization;
using Telvilor.Internal.RCConfiguration.Controls;

namespace Telvilor.Internal.RCConfiguration
{
    public class Leds
    {
        [XmlElement("Led")]
        public List<Led> Controls;

        public Leds()
        {
            Controls = new List<Led>();
        }
    }
}
