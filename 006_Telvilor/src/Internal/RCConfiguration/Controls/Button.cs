/*
 * A button control read from XML attributes. Validate tests in a fixed order and returns the first
 * failure: RGBEn against Configurable, Group against Configurable, a non-empty Id, then the
 * inherited size check and size-and-position check.
 */
using System.Xml.Serialization;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    public class Button : RCControl
    {
        #region Public

        [XmlAttribute("HasLabel")]
        public bool HasLabel;
        [XmlAttribute("FixedLabel")]
        public string FixedLabel;
        [XmlAttribute("RGBEn")]
        public int RGBEn;
        [XmlAttribute("Configurable")]
        public bool Configurable;
        [XmlAttribute("Switcher")]
        public bool Switcher;
        [XmlAttribute("Group")]
        public int Group;

        #endregion

        #region Public

        public Button()
        {
            HasLabel = false;
            FixedLabel = null;
            RGBEn = 0;
            // Configurable defaults to true, so XML without that attribute gives a configurable
            // button. XmlSerializer overwrites these defaults only for the attributes it finds.
            Configurable = true;
            Group = 0;
        }

        public override ValidationResult Validate()
        {
            // Any positive RGBEn requires Configurable to be false.
            if (RGBEn > 0 && !Configurable)
            {
                return new ValidationResult(false, "RGBEn could not be TRUE when Configurable also TRUE. " + GetControlDescription());

            }

            // Likewise, a Group above zero is accepted only when Configurable is false, which
            // takes an explicit attribute given the default of true.
            if (Group > 0 && Configurable)
            {
                return new ValidationResult(false, "Group id could not be set when Configurable is TRUE. " + GetControlDescription());
            }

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
