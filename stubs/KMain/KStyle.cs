// Replaces the maker's UI library KMain (not in the repo): program identity and the colour scheme
// that the forms and controls of this library take.
using System.Drawing;

namespace KMain
{
    public static class KStyle
    {
        public enum K_STYLES { LIGTH, SYSTEM }
        public enum K_CATEGORY { WINDOW, GENERAL }

        public static string K_PORGRAM_NAME = "";
        public static string K_PORGRAM_VERSION = "";
        public static string K_PORGRAM_RELEASE_DATE = "";

        public static Color K_NORMAL_TEXT_COLOR = Color.Black;
        public static Color K_STYLE_ERROR_COLOR = Color.FromArgb(204, 0, 0);
        public static Color K_STYE_BUTTON_NORMAL = Color.FromArgb(148, 149, 153);
        public static Color K_FORM_BACK_COLOR = Color.White;

        /// <summary>LIGTH paints forms white, SYSTEM takes the system's control colour.</summary>
        public static void SetStyle(K_STYLES style, K_CATEGORY category)
        {
            K_FORM_BACK_COLOR = style == K_STYLES.LIGTH ? Color.White : SystemColors.Control;
            K_NORMAL_TEXT_COLOR = style == K_STYLES.LIGTH ? Color.Black : SystemColors.ControlText;
        }

        /// <summary>An integer colour code 0xRRGGBB as an opaque colour.</summary>
        public static Color getRGBColor(int rgb)
        {
            return Color.FromArgb(255, (rgb >> 16) & 0xFF, (rgb >> 8) & 0xFF, rgb & 0xFF);
        }
    }
}
