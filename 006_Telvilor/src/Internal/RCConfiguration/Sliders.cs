using System.Collections.Generic;
using Telvilor.Internal.RCConfiguration.Controls;
using System.Xml.Serialization;

namespace Telvilor.Internal.RCConfiguration
{
    /// <summary>
    /// List Slider controls. This class will used only when deserialize – like a list holder.
    /// </summary>
    [XmlRoot("Sliders")]
    public class Sliders
    {
        #region Properties
        [XmlElement("Slider")]
        public List<Slider> Controls;
        #endregion

        /// <summary>
        /// The list starts empty so a file with no Slider elements deserializes to an empty list,
        /// not null.
        /// </summary>
        public Sliders()
        {
            Controls = new List<Slider>();
        }
    }
}
