/*
 * XML container that maps each repeated Text element to one entry of Controls, starting from an
 * empty list.
 */
using System.Collections.Generic;
using System.Xml.Serialization;
using Telvilor.Internal.RCConfiguration.Controls;

namespace Telvilor.Internal.RCConfiguration
{
    public class Texts
    {
        [XmlElement("Text")]
        public List<Text> Controls;

        public Texts()
        {
            Controls = new List<Text>();
        }
    }
}
