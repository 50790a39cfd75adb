using System.Collections.Generic;
using Telvilor.Internal.RCConfiguration.Controls;
using System.Xml.Serialization;

namespace Telvilor.Internal.RCConfiguration
{
    /// <summary>
    /// The list of all check boxes towards which the RC configuration was defined.
    /// </summary>
    [XmlRoot("Checkboxes")]
    public class Checkboxes
    {
        #region Properties
        [XmlElement("Checkbox")]
        public List<Checkbox> Controls;
        #endregion

        /// <summary>
        /// The list starts empty so a file with no Checkbox elements deserializes to an empty list,
        /// not null.
        /// </summary>
        public Checkboxes()
        {
            Controls = new List<Checkbox>();
        }
    }
}
