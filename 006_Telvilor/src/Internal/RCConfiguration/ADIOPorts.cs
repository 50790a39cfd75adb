using System.Collections.Generic;
using Telvilor.Internal.RCConfiguration.Controls;
using System.Xml.Serialization;

namespace Telvilor.Internal.RCConfiguration
{
    /// <summary>
    /// List of all ADIO ports. This class will used only when deserialize – like a list holder.
    /// </summary>
    [XmlRoot("ADIOPorts")]
    public class ADIOPorts
    {
        #region Properties
        [XmlElement("ADIO")]
        public List<ADIO> Controls;
        #endregion

        /// <summary>
        /// The list starts empty; the XML items are named &lt;ADIO&gt;, not after the class.
        /// </summary>
        public ADIOPorts()
        {
            Controls = new List<ADIO>();
        }
    }
}
