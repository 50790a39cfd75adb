/*
 * Holds the placeholder tokens that page generators look for in HTML templates and swap for
 * generated text with String.Replace, plus a few fixed fragments. That Replace is ordinal and
 * case-sensitive and substitutes every occurrence, so a token only takes effect where the template
 * holds exactly the same characters.
 */
using System;

namespace Telvilor.WebGenerator
{
    public class Constants
    {
        /// <summary>
        /// Renaming a constant is harmless, but editing its string value breaks every template that
        /// still holds the old text.
        /// </summary>
        public const String IP = "%IP%";
        public const String PORT = "%PORT%";
        public const String CONTROLS_INIT_FUNCTIONS = "%CONTROLS_INIT_FUNCTIONS%";
        public const String CONTROLS_FUNCTIONS = "%CONTROLS_FUNCTIONS%";
        public const String TABS = "%TABS%";
        public const String TAB_PAGE_ID = "%TAB_PAGE_ID%";
        public const String TAB_HEADER = "%TAB_HEADER%";
        public const String DEVICE_ID = "%DEVICE_ID%";
        public const String DEVICE_NAME = "%DEVICE_NAME%";
        public const String DEVICE_MASTER = "%DEVICE_MASTER%";
        public const String DEVICE_COLOR = "%DEVICE_COLOR%";
        public const String DEVICE_ROWS = "%DEVICE_ROWS%";
        public const String ROOM_NAME = "%ROOM_NAME%";
        public const String DEVICE_LINK = "%DEVICE_LINK%";
        /// <summary>
        /// The closing percent sign keeps tokens apart: "%DISABLE%" is not a substring of
        /// "%DISABLED%", so replacing one leaves the other intact.
        /// </summary>
        public const String DISABLE = "%DISABLE%";
        public const String SLAVE_NAME = "%SLAVE_NAME%";
        public const String SLAVE_LINK = "%SLAVE_LINK%";
        public const String SLAVES = "%SLAVES%";
        public const String SERIAL_BUTTONS = "%SERIAL_BUTTONS%";
        public const String IR_BUTTONS = "%IR_BUTTONS%";
        public const String BUTTON_GROUP_NAME = "%BUTTON_GROUP_NAME%";
        public const String BUTTONS = "%BUTTONS%";
        public const String COMMAND_NAME = "%COMMAND_NAME%";
        public const String SERIAL_VISIBLE = "%SERIAL_VISIBLE%";
        public const String IR_VISIBLE = "%IR_VISIBLE%";
        public const String BUTTON_EN = "%BUTTON_EN%";
        public const String ALERTS_VISIBLE = "%ALERTS_VISIBLE%";
        public const String MACROSES = "%MACROSES%";
        public const String CONTROL_ID = "%CONTROL_ID%";
        public const String TEMPLATES_SCRIPTS = "%TEMPLATES_SCRIPTS%";
        public const String TEMPLATES_INIT = "%TEMPLATES_INIT%";
        /// <summary>
        /// AppletFrameGenerator fills this with the applet archive name chosen by preview mode.
        /// </summary>
        public const String IS_PREVIEW = "%IS_PREVIEW%";
        public const String STYLESHEET = "%STYLESHEET%";
        public const String NAV_DEVICE_LINK = "%NAV_DEVICE_LINK%";
        public const String NAV_DEVICE_NAME = "%NAV_DEVICE_NAME%";
        /// <summary>
        /// The opening percent sign matters too: "%DEVICE_ROWS%" does not occur inside
        /// "%NAV_DEVICE_ROWS%" or "%NAV_SLAVE_DEVICE_ROWS%", so these can be replaced in any order.
        /// </summary>
        public const String NAV_DEVICE_ROWS = "%NAV_DEVICE_ROWS%";
        public const String MACRO_BUTTONS = "%MACRO_BUTTONS%";
        public const String MACRO_NAME = "%MACRO_NAME%";
        public const String MASTER_NAME = "%MASTER_NAME%";
        public const String NAVIGATION_PANEL = "%NAVIGATION_PANEL%";
        public const String MASTER_SELECTED = "%MASTER_SELECTED%";
        public const String DEVICE_SELECTED = "%DEVICE_SELECTED%";
        public const String SLAVE_SELECTED = "%SLAVE_SELECTED%";
        /// <summary>
        /// Unlike the other tokens, this prefix has no closing percent sign, and "%BUTTON" also
        /// occurs at the start of "%BUTTONS%", "%BUTTON_EN%" and "%BUTTON_GROUP_NAME%", so
        /// replacing it alone would corrupt those tokens.
        /// </summary>
        public const String BUTTON_NAME_PREF = "%BUTTON";
        /// <summary>
        /// Joined around a number with the prefix above, this gives a complete token, e.g.
        /// "%BUTTON" + "3" + "_NAME%" is "%BUTTON3_NAME%".
        /// </summary>
        public const String BUTTON_NAME_SUF = "_NAME%";
        public const String COMMAND_PORT = "%COMMAND_PORT%";
        /// <summary>
        /// SettingsPageGenerator fills this with the slave ID padded to two characters.
        /// </summary>
        public const String SLAVE_ID = "%SLAVE_ID%";
        public const String SLAVES_COUNT = "%SLAVES_COUNT%";
        /// <summary>
        /// As with every token, the template must carry the text exactly as written here, e.g.
        /// %MAINSCRREN_VISIBLE%, because matching is character for character.
        /// </summary>
        public const String MAINSCRREN_VISIBLE = "%MAINSCRREN_VISIBLE%";
        public const String DEVICE_LAMP_VISIBLE = "%DEVICE_LAMP_VISIBLE%";
        public const String DEVICE_LAMP_ID = "%DEVICE_LAMP_ID%";
        public const String DEVICE_POWER_ID = "%DEVICE_POWER_ID%";
        /// <summary>
        /// These two suffixes carry no percent signs, so they are plain text rather than
        /// placeholders that Replace looks for.
        /// </summary>
        public const String POWER_ELEMENT_SUFFIX = "power";
        public const String LAMP_ELEMENT_SUFFIX = "lamp";
        public const String STATUSES_INITIALIATION = "%STATUSES_INITIALIATION%";
        public const String SWITCH_ON_COMMAND = "%SWITCH_ON_COMMAND%";
        public const String SWITCH_OFF_COMMAND = "%SWITCH_OFF_COMMAND%";
        public const String NAV_SLAVE_DEVICE_ROWS = "%NAV_SLAVE_DEVICE_ROWS%";
        /// <summary>
        /// The logo and cover tokens below have the same strings that HeaderPanelGenerator writes
        /// out as literals, so a change here must be matched there.
        /// </summary>
        public const String LOGO_URL = "%LOGO_URL%";
        public const String LOGO_NAME = "%LOGO_NAME%";
        public const String LOGO_HEIGHT = "%LOGO_HEIGHT%";
        public const String LOGO_WIDTH = "%LOGO_WIDTH%";
        public const String COVER_HEIGHT = "%COVER_HEIGHT%";
        public const String LOGO_SUB_VISIBLE = "%LOGO_SUB_VISIBLE%";
        public const String RC_CONTROLS = "%RC_CONTROLS%";
        public const String RC_CONTROL_ID = "%RC_CONTROL_ID%";
        public const String RC_CONTROL_LEFT = "%RC_CONTROL_LEFT%";
        public const String RC_KNOB_BTN_TOP = "%RC_KNOB_BTN_TOP%";
        public const String RC_CONTROL_TOP = "%RC_CONTROL_TOP%";
        public const String RC_CONTROL_WIDTH = "%RC_CONTROL_WIDTH%";
        public const String RC_CONTROL_HEIGHT = "%RC_CONTROL_HEIGHT%";
        public const String RC_LABEL_LEFT = "%RC_LABEL_LEFT%";
        public const String RC_LABEL_TOP = "%RC_LABEL_TOP%";
        public const String RC_LABEL_WIDTH = "%RC_LABEL_WIDTH%";
        public const String RC_CONTROL_VALUE = "%RC_CONTROL_VALUE%";
        public const String FRAME_CONTROLS = "%FRAME_CONTROLS%";
        public const String RC_CONTROL_LABEL = "%RC_CONTROL_LABEL%";
        public const String RC_CONTROL_BUTTON_BEHAVIOR = "%RC_CONTROL_BUTTON_BEHAVIOR%";
        public const String RC_CONTROL_GROUP = "%RC_CONTROL_GROUP%";
        public const String FC_VALUE = "%FC_VALUE%";
        public const String RC_CONTROL_TYPE = "%RC_CONTROL_TYPE%";
        public const String RC_CONTROL_DISABLED_COLOR = "%RC_CONTROL_DISABLED_COLOR%";
        public const String RC_CONTROL_ENABLED_COLOR = "%RC_CONTROL_ENABLED_COLOR%";
        public const String RC_CONTROL_COLOR = "%RC_CONTROL_COLOR%";
        public const String RC_CONTROL_FONT = "%RC_CONTROL_FONT%";
        public const String RC_CONTROL_FILENAME = "%RC_CONTROL_FILENAME%";
        public const String RC_CONTROL_LEDS_COUNT = "%RC_CONTROL_LEDS_COUNT%";
        public const String RC_CONTROL_TOTAL_HEIGHT = "%RC_CONTROL_TOTAL_HEIGHT%";
        public const String RC_CONTROL_NUM = "%RC_CONTROL_NUM%";
        public const String RC_CONTROL_BORDER = "%RC_CONTROL_BORDER%";
        public const String RC_CONTROL_ROUND_ANGELS_VISIBILITY = "%RC_CONTROL_ROUND_ANGELS_VISIBILITY%";
        public const String RC_CONTROL_BUTTONS_COUNT = "%RC_CONTROL_BUTTONS_COUNT%";
        public const String RC_BUTTON_GROUPS_COUNT = "%RC_BUTTON_GROUPS_COUNT%";
        /// <summary>
        /// SettingsPageGenerator fills this with one getSlaveID call per slave, all joined without
        /// separators.
        /// </summary>
        public const String SLAVE_SETTINGS_INIT_SCRIPTS = "%SLAVE_SETTINGS_INIT_SCRIPTS%";
        public const String MACRO_USER_NAME = "%MACRO_USER_NAME%";
        public const String USER_COMMAND_NAME = "%USER_COMMAND_NAME%";
        public const String RC_CONTROL_MIN_VAL = "%RC_CONTROL_MIN_VAL%";
        public const String RC_CONTROL_MAX_VAL = "%RC_CONTROL_MAX_VAL%";
        public const String RC_COMMAND_NAME = "%RC_COMMAND_NAME%";
        public const String TXTBOX_DESC = "%TXTBOX_DESC%";
        public const String TXTBOX_DESC_LEFT = "%TXTBOX_DESC_LEFT%";
        public const String PORT_NUM = "%PORT_NUM%";
        public const String RC_PARENT_ID = "%RC_PARENT_ID%";
        public const String RC_PARENT_TYPE = "%RC_PARENT_TYPE%";
        public const String MONDAY_FIRST = "%MONDAY_FIRST%";
        public const String RC_CLICK_FUNC = "%RC_CLICK_FUNC%";
        public const String IS_SWITCHER = "%IS_SWITCHER%";
        public const String THERE_IS_ENCODER = "%THERE_IS_ENCODER%";
        public const String RC_LABEL_STYLE = "%RC_LABEL_STYLE%";
        public const String RC_SLIDERS_COUNT = "%RC_SLIDERS_COUNT%";
        public const String MACRO_NAMES = "%MACRO_NAMES%";
        public const String FOOTER_VISIBLE = "%FOOTER_VISIBLE%";
        public const String RC_TEXT_STYLE = "%RC_TEXT_STYLE%";
        public const String WITH_MACROS = "%WITH_MACROS%";
        public const String WITHOUT_MACROS = "%WITHOUT_MACROS%";
        public const String POWER_CURSOR = "%POWER_CURSOR%";

        //#0021 UI - Scheduling -if no Macros in INI -  Scheduling won't appear in the Browser, make them always visible.
        public const string HTML_SCHEDULING_TAB = "<li class=tasks><a href=scheduler.htm><i></i>Strings_$ScheduledTasks$_<div class=lc></div><div class=rc></div></a></li>";
        public const String LCD_SCRIPT = "%LCD_SCRIPT%";
        /// <summary>
        /// This fragment itself contains the RC_CONTROL_NUM token, so it has to be inserted into a
        /// page before that token is replaced there; otherwise the call keeps the raw placeholder
        /// as its argument.
        /// </summary>
        public const String LCD_SCRIPT_CONTENT = "<script type=\"text/javascript\">getLcd('%RC_CONTROL_NUM%');</script>";

        /// <summary>XSS-#404</summary>
        public const String SCHEDULING_TAB_VISIBLE = "%SCHEDULING_TAB_VISIBLE%";

        public const String ALERTS_BTN = "%ALERTS_BTN%";
        /// <summary>
        /// Distinct from DISABLE above only by the trailing D; both are full tokens and do not
        /// overlap.
        /// </summary>
        public const String DISABLED = "%DISABLED%";
    }
}
