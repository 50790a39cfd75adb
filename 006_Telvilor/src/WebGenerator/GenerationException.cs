/*
 * An exception that carries a GenerationResult. It can wrap an existing result, or build one from
 * an error code, a description and a file name. The private parameterless constructor keeps
 * callers from creating one without a result.
 */
using System;

namespace Telvilor.WebGenerator
{
    public class GenerationException : Exception
    {
        #region Properties

        private GenerationResult _errorResult;
        public GenerationResult ErrorResult
        {
            get { return _errorResult; }
        }

        #endregion

        #region Public

        private GenerationException()
        {
        }

        public GenerationException(GenerationResult errorResult)
        {
            _errorResult = errorResult;
        }

        public GenerationException(int errorCode, string description, string fileName)
        {
            _errorResult = new GenerationResult(errorCode, description, fileName);
        }

        #endregion
    }
}
