/*
 * An LED indicator read from XML. It has two colours, plus a ParentType and ParentId that tie it
 * to another control, as Knob.GetLeds does by matching its class name and Id. Validate requires
 * both colours to convert through the inherited GetRGBColor and requires an integer Id.
 * CompareByIds orders LEDs by that Id.
 */
using System;
using Telvilor.WebGenerator;
using System.Xml.Serialization;
using Telvilor.WebGenerator.Resources;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    public class Led : RCControl
    {
        #region Members
        [XmlAttribute("EnabledColor")]
        public String EnabledColor;
        [XmlAttribute("DisabledColor")]
        public String DisabledColor;
        /// <summary>
        /// Matched exactly against the parent control's Id and runtime class name.
        /// </summary>
        [XmlAttribute("ParentId")]
        public String ParentId;
        [XmlAttribute("ParentType")]
        public String ParentType;
        [XmlAttribute("WebVisble")]
        public String WebVisble;
        #endregion

        #region Public

        public Led()
        {
            EnabledColor = null;
            DisabledColor = null;
            ParentId = null;
            ParentType = null;
        }

        public string GetRGBEnabledColor()
        {
            return GetRGBColor(EnabledColor);
        }

        public string GetRGBDisabledColor()
        {
            return GetRGBColor(DisabledColor);
        }

        public override ValidationResult Validate()
        {
            // A colour that GetRGBColor turns into null or empty text is rejected. EnabledColor is
            // tested before DisabledColor, and both are tested before the Id.
            if (Utils.IsNullOrEmpty(GetRGBEnabledColor()))
            {
                return new ValidationResult(false, "Wrong EnabledColor value. " + GetControlDescription());
            }

            if (Utils.IsNullOrEmpty(GetRGBDisabledColor()))
            {
                return new ValidationResult(false, "Wrong DisabledColor value. " + GetControlDescription());
            }

            if (Utils.IsNullOrEmpty(Id))
            {
                return new ValidationResult(false, "Wrong or empty Id value. " + GetControlDescription());
            }

            // The Id must parse as an integer, so that sorting can compare it by value.
            try
            {
                int.Parse(Id);
            }
            catch
            { 
                return new ValidationResult(false, "Id value should be integer" + GetControlDescription());
            }

            // Only the combined size-and-position check runs here; CheckSize is not called.
            ValidationResult result = CheckSizeAndPosition();

            if (!result.IsSuccessfull)
            {
                return result;
            }

            return ValidationResult.GetSuccefullResult();
        }

        /// <summary>
        /// Null LEDs and null Ids sort first. Integer Ids are compared by value, so "9" sorts before
        /// "10".
        /// </summary>
        public static int CompareByIds(Led led1, Led led2)
        {
            if (led1 == null)
            {
                if (led2 == null)
                {
                    return 0;
                }
                else
                {
                    return -1;
                }
            }

            if (led2 == null)
            {
                return 1;
            }

            string id1 = led1.Id;
            string id2 = led2.Id;

            // When both Ids parse as integers, the numbers decide. If either does not parse, both
            // are compared as strings, so "10" sorts before "9a".
            if (id1 != null && id2 != null)
            {
                int n1, n2;
                if (int.TryParse(id1, out n1) && int.TryParse(id2, out n2))
                {
                    return n1.CompareTo(n2);
                }
                return id1.CompareTo(id2);
            }

            // Exactly one Id is null at this point, and the LED with the null Id sorts first.
            if (id1 == null)
            {
                return -1;
            }

            return 1;
        }

        #endregion
    }
}
