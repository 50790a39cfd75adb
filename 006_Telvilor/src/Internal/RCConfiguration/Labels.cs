using System.Collections.Generic;
using Telvilor.Internal.RCConfiguration.Controls;
using System.Xml.Serialization;

namespace Telvilor.Internal.RCConfiguration
{
    /// <summary>
    /// Describes the labels that will be placed on framed panel. This class will used only when deserialize – like a list holder.
    /// </summary>
    [XmlRoot("Labels")]
    public class Labels
    {
        #region Properties
        /// <summary>
        /// Each repeated &lt;Label&gt; child is added to this list directly, with no wrapping
        /// element around the items.
        /// </summary>
        [XmlElement("Label")]
        public List<Label> Controls;
        #endregion

        /// <summary>
        /// XmlSerializer needs a public parameterless constructor; creating the list here means a
        /// file with no Label elements deserializes to an empty list, not null.
        /// </summary>
        public Labels()
        {
            Controls = new List<Label>();
        }
    }
}
