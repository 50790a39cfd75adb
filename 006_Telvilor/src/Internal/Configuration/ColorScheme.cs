/*
 * Allowed page color schemes; Validate matches names against these upper-cased.
 */
namespace Telvilor.Internal.Configuration
{
    public enum ColorScheme
    {
        DEFAULT,
        GREEN,
        SILVER
    }
}
