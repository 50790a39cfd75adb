/*
 * Carries the outcome of a web-generation step: an integer code from the constants below, a
 * description and a file name. Only SUCCESS (0) counts as success in isSuccessful, and each code
 * from 1 to 10 names a different failure.
 */
using System;

namespace Telvilor.WebGenerator
{
    public class GenerationResult
    {
        public const int SUCCESS = 0;
        public const int TEMPLATE_NOT_FOUND = 1;
        public const int RESOURCE_FILE_NOT_FOUND = 2;
        public const int COULD_NOT_WRITE_FILE = 3;
        public const int INPUT_INI_FILE_VALIDATION_FAILED = 4;
        public const int OUTPUT_PATH_IS_INVALID = 5;
        public const int DRIVER_FILE_NOT_FOUND = 6;
        public const int CONFIGURATION_FILE_NOT_FOUND = 7;
        public const int COULD_NOT_CREATE_OUTPUT_DIRECTORY = 8;
        public const int TEMPLATE_PATH_NOT_FOUND = 9;
        public const int UNKNOWN_ERROR = 10;

        /// <summary>
        /// Any int is accepted; nothing limits it to the constants.
        /// </summary>
        private int _errorCode;
        private String _description;
        private String _fileName;

        public GenerationResult(int errorCode, String description, String fileName)
        {
            _errorCode = errorCode;
            _description = description;
            _fileName = fileName;
        }

        public int ErrorCode { get { return _errorCode; } }
        public String Description { get { return _description; } }
        public String FileName { get { return _fileName; } }

        public bool isSuccessful()
        {
            return (_errorCode == SUCCESS);
        }

        /// <summary>
        /// The success result carries empty strings rather than null for the description and file
        /// name.
        /// </summary>
        public static GenerationResult GetSuccessResult()
        {
            return new GenerationResult(GenerationResult.SUCCESS, "", "");
        }
    }
}
