using System;
using System.Collections.Generic;
using Telvilor.Internal.RCConfiguration.Controls;
using System.Xml.Serialization;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration
{
    /// <summary>
    /// The list of all buttons towards which the RC configuration was defined.
    /// </summary>
    [XmlRoot("Buttons")]
    public class Buttons : RCControl
    {
        #region Properties
        /// <summary>
        /// Indicates whether the buttons should be button switcher. If true true (could be used with IS_SWITCHER attribute), 
        /// if there is no the same buttons from another group they will be switched off, if they appeared only one switcher button can be pressed.
        /// </summary>
        [XmlAttribute("Switcher")]
        public Boolean Switcher;

        [XmlElement("Button")]
        public List<Button> Controls;
        #endregion

        /// <summary>
        /// Starts empty so a group with no Button elements still gives a non-null list.
        /// </summary>
        public Buttons()
        {
            Controls = new List<Button>();
        }

        /// <summary>
        /// The group itself always passes. Individual buttons are not checked here.
        /// </summary>
        public override ValidationResult Validate()
        {
            return ValidationResult.GetSuccefullResult();
        }
    }
}
