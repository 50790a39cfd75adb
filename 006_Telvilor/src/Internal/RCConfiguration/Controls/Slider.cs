/*
 * A slider control read from XML attributes. Validate returns the first failure in this order:
 * empty Name, empty Function, empty Id, then the inherited size check and the size-and-position
 * check.
 */
using System;
using System.Xml.Serialization;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    public class Slider: RCControl
    {
        #region Public

        [XmlAttribute("Name")]
        public String Name;
        [XmlAttribute("Function")]
        public String Function;
        [XmlAttribute("Type")]
        public String Type;
        /// <summary>
        /// Absent MinVal and MaxVal attributes leave both at 0, and Type stays null.
        /// </summary>
        [XmlAttribute("MinVal")]
        public int MinVal;
        [XmlAttribute("MaxVal")]
        public int MaxVal;

        #endregion

        #region Public

        public Slider()
        {
            Name = null;
            Function = null;
            Type = null;
            MinVal = 0;
            MaxVal = 0;
        }

        public override ValidationResult Validate()
        {
            // Each required text attribute is tested with Utils.IsNullOrEmpty and gets its own
            // message naming the failing attribute.
            if (Utils.IsNullOrEmpty(Name))
            {
                return new ValidationResult(false, "Empty Name attribute. " + GetControlDescription());
            }

            if (Utils.IsNullOrEmpty(Function))
            {
                return new ValidationResult(false, "Empty Function attribute. " + GetControlDescription());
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
