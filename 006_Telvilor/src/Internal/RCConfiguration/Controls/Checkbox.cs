using System;
using System.Xml.Serialization;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    /// <summary>
    /// Contains information about checkbox control in iphone controller.
    /// </summary>
    public class Checkbox : RCControl
    {
        #region Properties
        /// <summary>
        /// Not visible in GUI
        /// </summary>
        [XmlAttribute("Name")]
        public String Name;

        /// <summary>
        /// This value is required when the text is used as connection port for Send command. 
        /// (e.g., AV3->(SEND_COMMAND RS=contact_closure__,AV OPEN ;AV3->IR=12←→AV=OPEN (OFF)))
        /// </summary>
        [XmlAttribute("Function")]
        public String Function;

        /// <summary>
        /// Same as for Switcher
        /// </summary>
        [XmlAttribute("PortNum")]
        public String PortNum;
        #endregion

        #region Constructor
        /// <summary>
        /// Attributes default to null, so an attribute missing from the XML shows up as an empty
        /// value when the control is validated.
        /// </summary>
        public Checkbox()
        {
            Name = null;
            Function = null;
            PortNum = null;
        }
        #endregion

        public override ValidationResult Validate()
        {
            // Name and Function are required, and they are checked in this order, so a control
            // missing both reports only the Name error.
            if (Utils.IsNullOrEmpty(Name))
            {
                return new ValidationResult(false, "Empty Name attribute. " + GetControlDescription());
            }

            if (Utils.IsNullOrEmpty(Function))
            {
                return new ValidationResult(false, "Empty Function attribute. " + GetControlDescription());
            }

            // Unlike Text and Frame, CheckSize is not called here; only size-and-position is
            // validated.
            ValidationResult res = CheckSizeAndPosition();
            if (!res.IsSuccessfull)
            {
                return res;
            }

            return ValidationResult.GetSuccefullResult();
        }
    }
}
