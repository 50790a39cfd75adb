using System.Collections.Generic;
using Telvilor.Internal.RCConfiguration.Controls;
using System.Xml.Serialization;

namespace Telvilor.Internal.RCConfiguration
{
    /// <summary>
    /// The list of all radio buttons towards which the RC configuration was defined.
    /// </summary>
    [XmlRoot("RadioButtons")]
    public class RadioButtons
    {
        #region Properties
        /// <summary>
        /// Repeated &lt;RadioButton&gt; children are collected here without any wrapping element.
        /// </summary>
        [XmlElement("RadioButton")]
        public List<RadioButton> Controls;
        #endregion

        /// <summary>
        /// The list starts empty so a file with no RadioButton elements deserializes to an empty
        /// list, not null.
        /// </summary>
        public RadioButtons()
        {
            Controls = new List<RadioButton>();
        }
    }
}
