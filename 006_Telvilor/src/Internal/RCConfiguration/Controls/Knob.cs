/*
 * A knob control read from XML. GetLeds finds the Led controls tied to this knob across all
 * panels. Validate requires a Name and an Id before the inherited size and position checks.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    public class Knob : RCControl
    {
        #region Members
        [XmlAttribute("Name")]
        public String Name;
        /// <summary>
        /// MinVal and MaxVal stay 0 when their attributes are absent.
        /// </summary>
        [XmlAttribute("MinVal")]
        public int MinVal;
        [XmlAttribute("MaxVal")]
        public int MaxVal;

        #endregion

        #region Public
        
        public Knob()
        {
            Name = null;
            MinVal = 0;
            MaxVal = 0;
        }

        /// <summary>
        /// Collects the LEDs from every panel whose ParentType is this class name and whose
        /// ParentId equals this Id. The result is sorted with CompareByIds, which orders integer
        /// Ids by value.
        /// </summary>
        public List<Led> GetLeds(Panels panels)
        {
            List<Led> leds = new List<Led>();
            foreach (Panel panel in panels.Controls)
            {
                // Panels that have no LEDs are skipped.
                if (panel.Leds != null)
                {
                    foreach (Led led in panel.Leds.Controls)
                    {
                        // GetType().Name is the runtime class name, "Knob" here. Both comparisons
                        // use exact, case-sensitive string equality, so a Led with ParentType
                        // "knob" is not collected.
                        if (led.ParentType == GetType().Name && led.ParentId == this.Id)
                        {
                            leds.Add(led);
                        }   
                    }   
                }
            }

            leds.Sort(Led.CompareByIds);

            return leds;
        }

        public override ValidationResult Validate()
        {
            // Name is checked before Id, so a knob missing both reports the empty Name.
            if (Utils.IsNullOrEmpty(Name))
            {
                return new ValidationResult(false, "Empty Name attribute. " + GetControlDescription());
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
