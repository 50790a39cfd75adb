using System;
using System.Xml.Serialization;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    /// <summary>
    /// Describes the radio button control
    /// </summary>
    public class RadioButton : RCControl  
    {
        #region Properties
        /// <summary>
        /// Name of the radio button. (e.g., “OPEN”).
        /// </summary>
        [XmlAttribute("Name")]
        public String Name;
        
        /// <summary>
        /// Defines radio buttons group.
        /// </summary>
		[XmlAttribute("GroupName")]
        public String GroupName;
        
        /// <summary>
        /// This attribute is required when the radio button is used as connection port for Send command. 
        /// (e.g., AV3->(SEND_COMMAND RS=contact_closure__,AV OPEN ;AV3->IR=12←→AV=OPEN (OFF)))
        /// </summary>
        [XmlAttribute("FC_Value")]
        public String FC_Value;
        
        /// <summary>
        /// Same as for Switcher.
        /// </summary>
        [XmlAttribute("Function")]
        public String Function;
        #endregion

        #region Constructor
        /// <summary>
        /// FC_Value and GroupName are not reset here, so they are left at the default null until
        /// the XML sets them.
        /// </summary>
        public RadioButton()
        {
            Name = null;
            Function = null;
        }
        #endregion

        /// <summary>
        /// The name is checked before the function, and the first missing attribute is the one
        /// reported. GroupName and FC_Value are not required.
        /// </summary>
        public override ValidationResult Validate()
        {
            if (Utils.IsNullOrEmpty(Name))
            {
                return new ValidationResult(false, "Empty Name attribute. " + GetControlDescription());
            }

            if (Utils.IsNullOrEmpty(Function))
            {
                return new ValidationResult(false, "Empty Function attribute. " + GetControlDescription());
            }

            // Only size and position are checked; CheckSize is not called for radio buttons.
            ValidationResult res = CheckSizeAndPosition();
            if (!res.IsSuccessfull)
            {
                return res;
            }

            return ValidationResult.GetSuccefullResult();
        }
    }
}
