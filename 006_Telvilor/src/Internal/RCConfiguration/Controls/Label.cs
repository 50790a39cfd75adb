/*
 * A text label control. Validate needs a non-empty Id and then the inherited size and position
 * checks; it does not look at Text.
 */
using System;
using System.Xml.Serialization;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    public class Label : RCControl
    {
        #region Members
        [XmlAttribute("Text")]
        public String Text;

        #endregion

        #region Public

        public Label()
        {
            // Text stays null when the XML has no Text attribute.
            Text = null;

        }

        public override ValidationResult Validate()
        {
            // The Id check comes first, so size errors are reported only for labels that have an
            // Id.
            if (Utils.IsNullOrEmpty(Id))
            {
                return new ValidationResult(false, "Wrong or empty Id value. " + GetControlDescription());
            }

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
