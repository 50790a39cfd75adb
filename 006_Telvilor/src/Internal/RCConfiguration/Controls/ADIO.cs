/*
 * Describes a control whose settings are read from XML attributes into string fields, including
 * numeric-looking ones such as PortNum. GetTextColor converts Color through the inherited
 * GetRGBColor, and Validate applies only the inherited size rules.
 */
using System;
using System.Xml.Serialization;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    public class ADIO : RCControl
    {
        #region Public

        [XmlAttribute("Value")]
        public String Value;
        [XmlAttribute("Font")]
        public String Font;
        [XmlAttribute("Color")]
        public String Color;
        [XmlAttribute("Function")]
        public String Function;
        [XmlAttribute("Name")]
        public String Name;
        [XmlAttribute("PortNum")]
        public String PortNum;
        [XmlAttribute("DescLeftPosition")]
        public String Desc_Left_Position;
        [XmlAttribute("Desc")]
        public String Desc;
        #endregion

        #region Public

        /// <summary>
        /// Null fields stand for attributes missing from the XML, because XmlSerializer runs this
        /// constructor and then sets only the attributes it finds.
        /// </summary>
        public ADIO()
        {
            Value = null;
            Font = null;
            Color = null;
            Function = null;
            Name = null;
            Desc_Left_Position = null;
            PortNum = null;
            Desc = null;
        }

        public string GetTextColor()
        {
            return GetRGBColor(Color);
        }

        /// <summary>
        /// CheckSize runs first, and its failure is returned at once. Only after it passes is
        /// CheckSizeAndPosition tried. The attribute fields themselves are never checked.
        /// </summary>
        public override ValidationResult Validate()
        {
            ValidationResult result = CheckSize();
            if (!result.IsSuccessfull)
            {
                return result;
            }
            
            result = CheckSizeAndPosition();

            if (!result.IsSuccessfull)
            {
                return result;
            }

            return ValidationResult.GetSuccefullResult();
        }

        #endregion

    }
}
