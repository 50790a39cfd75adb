/*
 * An image control whose filePath attribute must name an existing file before the inherited size
 * and position checks run.
 */
using System.Xml.Serialization;
using Telvilor.WebGenerator;
using System.IO;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    public class Image: RCControl
    {
        [XmlAttribute("filePath")]
        public string FilePath;

        #region Public

        public Image()
        {
        }

        public override ValidationResult Validate()
        {
            // File.Exists returns false rather than throwing for a bad path, and it resolves a
            // relative path against the process's current directory.
            if (Utils.IsNullOrEmpty(FilePath) || !File.Exists(FilePath))
            {
                return new ValidationResult(false, "Image file path is empty or incorrect. " + GetControlDescription());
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
