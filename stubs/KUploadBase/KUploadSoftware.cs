// Replaces the maker's library KUploadIn (not in the repo): the one member 005's
// KUpdateControlBase calls, written from that caller.

namespace KUploadIn.Software
{
    public static class KUploadSoftware
    {
        /// <summary>
        /// True for a model name this upload can match its files to: not empty, and only letters,
        /// digits, '-' and '_' (the characters kPacketReader.checkModel and the firmware file
        /// names compare). An empty name, a model not read yet, is not supported.
        /// </summary>
        public static bool IsModelSupported(string model)
        {
            if (string.IsNullOrEmpty(model) || (model.Trim().Length == 0))
            {
                return false;
            }
            foreach (char c in model.Trim())
            {
                if (!char.IsLetterOrDigit(c) && (c != '-') && (c != '_'))
                {
                    return false;
                }
            }
            return true;
        }
    }
}
