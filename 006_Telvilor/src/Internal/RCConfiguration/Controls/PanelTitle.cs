/*
 * A title control whose Name defaults from the inherited WebView. Its Validate runs only the
 * inherited size and position checks.
 */
using System;
using System.Xml.Serialization;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    public class PanelTitle : RCControl
    {
        #region Public
        [XmlAttribute("Name")]
        public String Name;

        #endregion

        #region Public

        public PanelTitle()
        {
            // The constructor runs before XmlSerializer sets attributes, so a Name attribute in
            // the XML replaces any Name copied here from WebView.
            if (WebView != null && WebView.Name != null)
            {
                Name = WebView.Name;
            }
            else
            {
                Name = null;
            }
        }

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
