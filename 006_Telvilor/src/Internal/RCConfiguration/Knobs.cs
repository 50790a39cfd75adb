/*
 * Wraps a list of Knob controls read from repeated Knob elements. The constructor starts the list
 * empty, so a document with no knobs gives an empty list, not null.
 */
using System.Collections.Generic;
using System.Xml.Serialization;
using Telvilor.Internal.RCConfiguration.Controls;

namespace Telvilor.Internal.RCConfiguration
{
    public class Knobs
    {
        #region Members

        [XmlElement("Knob")]
        public List<Knob> Controls;

        #endregion

        #region Public

        public Knobs()
        {
            Controls = new List<Knob>();
        }

        #endregion
    }
}
