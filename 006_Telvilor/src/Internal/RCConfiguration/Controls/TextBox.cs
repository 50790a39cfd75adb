/*
 * Describes a text box control read from XML attributes, including its text color. It is validated
 * by first resolving that color to an RGB value and then running the shared size and position
 * checks.
 */
using System.Xml.Serialization;
using System.Drawing;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    public class TextBox : RCControl
    {
        [XmlAttribute("Value")]
        public string Value;
        [XmlAttribute("Font")]
        public string Font;
        [XmlAttribute("Color")]
        public string Color;
        [XmlAttribute("Function")]
        public string Function;
        [XmlAttribute("Name")]
        public string Name;
        [XmlAttribute("PortNum")]
        public string PortNum;
        [XmlAttribute("DescLeftPosition")]
        public string Desc_Left_Position;
        [XmlAttribute("Desc")]
        public string Desc;

        public TextBox()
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

        /// <summary>
        /// Passes the raw Color attribute to the base GetRGBColor. Validate treats a null or empty
        /// result as a bad color.
        /// </summary>
        public string GetTextColor()
        {
            return GetRGBColor(Color);
        }

        /// <summary>
        /// The color check runs first, so a bad color is reported even when the size or position is
        /// also invalid.
        /// </summary>
        public override WebGenerator.ValidationResult Validate()
        {
            if (Utils.IsNullOrEmpty(GetTextColor()))
                return new WebGenerator.ValidationResult(false, "Wrong EnabledColor value. " + GetControlDescription());
            WebGenerator.ValidationResult result = CheckSize();
            if (!result.IsSuccessfull)
                return result;
            result = CheckSizeAndPosition();
            if (!result.IsSuccessfull)
                return result;

            return WebGenerator.ValidationResult.GetSuccefullResult();
        }
    }
}
