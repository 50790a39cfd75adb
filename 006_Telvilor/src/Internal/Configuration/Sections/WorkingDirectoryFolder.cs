/*
 * Holds the working directory path read from a section's "Path" key. Path stays null unless the
 * section name contains "Working_Directory_Folder", and that match is case-sensitive.
 */
using System;
using System.Linq;

namespace Telvilor.Internal.Configuration.Sections
{    
    public class WorkingDirectoryFolder
    {
        private string _path; 
        #region Properties
        public string Path
        {
            get { return _path; }
        }                      
        #endregion

        #region Constructor
        public WorkingDirectoryFolder(Section section)
        {
            _path = null;
            if (section != null && section.Name != null && section.Name.Length > 0 && section.Name.Contains("Working_Directory_Folder"))
            {
                _path = Convert.ToString(section.KeyPairs["Path"]);   
            }
        }
        #endregion
    }
}
