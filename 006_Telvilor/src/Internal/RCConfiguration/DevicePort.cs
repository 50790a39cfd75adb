/*
 * Holds one device port's id, name and type as XML attributes. Any attribute absent from the XML
 * keeps the null set by the constructor.
 */
using System;
using System.Xml.Serialization;

namespace Telvilor.Internal.RCConfiguration
{
    /// <summary>
    /// External object
    /// </summary>
    public class DevicePort
    {
        [XmlAttribute("Id")]
        public string Id;
        [XmlAttribute("Name")]
        public string Name;
        [XmlAttribute("Type")]
        public string Type;

        public DevicePort() {
            Id = null;
            Name = null;
            Type = null;
        }
    }
}
