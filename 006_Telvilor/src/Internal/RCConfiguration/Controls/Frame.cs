using System;
using Telvilor.WebGenerator;
using System.Xml.Serialization;
using Telvilor.WebGenerator.Generators;

namespace Telvilor.Internal.RCConfiguration.Controls
{
	/// <summary>
	/// This class represents Frame from ini for android controller. 
    /// It can contain all other controls (from new android version) inside it.
	/// </summary>
    public class Frame : RCControl
    {
        #region Properties

        /// <summary>
        /// If true then use border
        /// </summary>
        [XmlAttribute("Border")]
        public bool Border;

        /// <summary>
        /// May be blank
        /// </summary>
        [XmlAttribute("Label")]
        public String Label;

        #endregion

        #region Constructor
        /// <summary>
        /// A frame has no border by default, and the label stays null if the attribute is missing.
        /// </summary>
        public Frame()
        {
            // XmlSerializer leaves the field unset when the Border attribute is absent, so this
            // default is what the page then uses.
            Border = false;
            Label = null;
        }
        #endregion

        /// <summary>
        /// Size is checked before size-and-position; the first failure is returned and the rest are
        /// skipped.
        /// </summary>
        public override ValidationResult Validate()
        {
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
