using System;
using System.Xml.Serialization;
using Telvilor.WebGenerator;
using System.Drawing;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    /// <summary>
    /// Describes the static descriptive text. e.g. VENGA-16X21.
    /// </summary>
    public class Text : RCControl
    {
        #region Properties
        /// <summary>
        /// Text itself
        /// </summary>
        [XmlAttribute("Value")]
        public String Value;

        /// <summary>
        /// Font name and size. (e.g., “Times New Roman, 14”)
        /// </summary>
        [XmlAttribute("Font")]
        public String Font;

        /// <summary>
        /// Color of the text
        /// </summary>
        [XmlAttribute("Color")]
        public String Color;
		
        /// <summary>
        /// This value is required when the text is used as connection port for Send command. 
        /// (e.g., AV3->(SEND_COMMAND RS=contact_closure__,AV OPEN ;AV3->IR=12←→AV=OPEN (OFF)))
        /// </summary>
        [XmlAttribute("Function")]
        public String Function;
		        
        /// <summary>
        /// Same as for Switcher
        /// </summary>
        [XmlAttribute("Name")]
        public String Name;

        /// <summary>
        /// Same as for Switcher
        /// </summary>
        [XmlAttribute("PortNum")]
        public String PortNum;

        /// <summary>
        /// Sets descriptive text position to left of the control. True if yes, elsewhere – false.
        /// </summary>
        [XmlAttribute("DescLeftPosition")]
        public String Desc_Left_Position;
        #endregion

        #region Constructor
        /// <summary>
        /// All attributes start as null, so any attribute missing from the XML stays null after
        /// deserialization.
        /// </summary>
        public Text()
        {
            Value = null;
            Font = null;
            Color = null;
            Function = null;
            Name = null;
            Desc_Left_Position = null;
            PortNum = null;
        }
        #endregion

        public String GetTextColor()
	    {
		    return GetRGBColor(Color);
	    }
	
	    public override ValidationResult Validate()
        {
            // Color is checked first because a value GetRGBColor cannot convert yields an empty
            // result, and the page would otherwise emit an invalid colour. The message says
            // EnabledColor even though the attribute checked is Color.
            if (Utils.IsNullOrEmpty(GetTextColor()))
            {
                return new ValidationResult(false, "Wrong EnabledColor value. " + GetControlDescription());
            }

            // Size is checked before size-and-position so that the more basic size error is the
            // one reported first.
            ValidationResult res = CheckSize();
            if (!res.IsSuccessfull)
            {
                return res;
            }

            res = CheckSizeAndPosition();
            if (!res.IsSuccessfull)
            {
                return res;
            }

            return ValidationResult.GetSuccefullResult();
        }
    }
}
