/*
 * Two XML wrappers: Panels gathers repeated Panel elements, and Indicators gathers repeated Led
 * elements. Each list starts empty, so absent elements give an empty list rather than null.
 */
using System.Collections.Generic;
using System.Xml.Serialization;
using Telvilor.Internal.RCConfiguration.Controls;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration
{
    public class Panels
    {
        #region Members
        [XmlElement("Panel")]
        public List<Telvilor.Internal.RCConfiguration.Controls.Panel> Controls;

        #endregion

        #region Public

        public Panels()
        {
            Controls = new List<Telvilor.Internal.RCConfiguration.Controls.Panel>();
        }

        #endregion
    }

    public class Indicators
    {
        #region Members
        [XmlElement("Led")]
        public List<Led> Leds = new List<Led>();

        #endregion
    }
}
