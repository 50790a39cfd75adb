/*
 * Carries the outcome of a control check: a success flag plus a message. Successful results carry
 * an empty description, and GetSuccefullResult makes a new instance on each call.
 */
namespace Telvilor.WebGenerator
{
    public class ValidationResult
    {
        public bool IsSuccessfull;
        public string Description;
        public ValidationResult(bool isSuccessfull, string description)
        {
            IsSuccessfull = isSuccessfull;
            Description = description;
        }

        public static ValidationResult GetSuccefullResult()
        {
            return new ValidationResult(true, "");
        }
    }
}
