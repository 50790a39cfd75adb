/*
 * Renders the remote-control web page for the master or for a slave device. The page template
 * first gets the two-digit device ID, then each control in the device's XML configuration file is
 * turned into HTML from its own control template and merged into one markup string. The
 * per-control builders return markup with position and size placeholders, which GenerateControls
 * fills afterwards; panels and knobs instead append their LED markup straight into the shared
 * controls string. Counters for buttons, button groups, radio buttons and images are carried
 * through the loop, and page-wide flags and counts are written into the template once every
 * control has been processed.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Telvilor.Internal.RCConfiguration;
using Telvilor.Internal.RCConfiguration.Controls;
using Telvilor.WebGenerator.Resources;

namespace Telvilor.WebGenerator.Generators
{   
    /// <summary>
    /// Performs Telvilor Device generation
    /// </summary>
    public class TelvilorDevicePageGenerator: PageGenerator
    {
        /// <summary>
        /// Style for frames without a border; it is paired with NOT_VISIBLE_ANGLE so that the
        /// rounded corners are hidden as well.
        /// </summary>
        private const string EMPTY_BORDER = "border:0px #ffffff none;";
        private const string NOT_VISIBLE_ANGLE = "style=\"display: none;\""; 

        private const string HORIZONTAL = "horizontal";
        private const string VERTICAL = "vertical";

        /// <summary>
        /// Click handler names written into button markup: configurable buttons get sendBTNClick
        /// and all other buttons get sendAVClick.
        /// </summary>
        private const string AV_CLICK_FUNC = "sendAVClick";
        private const string BTN_CLICK_FUNC = "sendBTNClick";

        /// <summary>
        /// Label margin for horizontal sliders; vertical sliders work out their label margin from
        /// the slider width instead.
        /// </summary>
        private const string HORIZONTAL_STYLE = "margin: -20px 0px 0px 10px;";
        private const string VERTICAL_STYLE = "margin: -20px 0px 0px -50px;width:200px;text-align:center;";
        /// <summary>
        /// Left margin applied to the labels of checkboxes and radio buttons.
        /// </summary>
        private const string CHK_LABEL_STYLE = "margin: 0px 0px 0px 25px;";  
        private const string NOT_VISIBLE_STYLE = "display: none;";  


        //===================================================================== 
        private const string TEMPLATE_FILE_NAME = "slave.htm";

        /// <summary>
        /// Set to true once GenerateControls meets a Knob; its value decides whether
        /// %THERE_IS_ENCODER% is written as true or false.
        /// </summary>
        public bool isThereEnc = false;

        //===================================================================== 
        protected override string GeneratePage()
        {
            string html = ResourceGetter.GetString(ResourceGetter.RMType.Templates,TEMPLATE_FILE_NAME);

            string fileName = "";
            string id = this.ID.ToString();
            // The master page takes its ID and configuration file from MasterSettings, while a
            // slave page looks up its settings by this.ID.
            if (this.PageType == PageType.MasterDevicePage)
            {
                id = this.Configuration.MasterSettings.ID;
                // IDs are padded to two digits, so "5" becomes "05" while "12" stays as is; the
                // padded form is what reaches the template, the controls and the navigation menu.
                if (id.Length == 1)
                {
                    id = "0" + id;
                }


                fileName = this.Configuration.MasterSettings.ConfigurationFilePath;
                // The page-level %SLAVE_ID% must be replaced before GenerateControls inserts the
                // control markup, because that markup fills its own %SLAVE_ID% separately.
                html = html.Replace("%SLAVE_ID%", id);
                html = GenerateControls(html, fileName, id);
                html = NavigationPanelGenerator.GeneratePanel(html, this.Configuration, SelectedMenu.GetSelectedMenu(SelectedItem.MASTER, id));
            }
            else
            {
                // The slave lookup uses the ID as this.ID gives it, because padding only happens
                // after the lookup.
                Telvilor.Internal.Configuration.Sections.TelvilorDevice cur = GetSlaveByID(id);
                fileName = cur.ConfigurationFilePath;
                if (id.Length == 1)
                {
                    id = "0" + id;
                }


                html = html.Replace("%SLAVE_ID%", id);
                html = GenerateControls(html, fileName, id);
                html = NavigationPanelGenerator.GeneratePanel(html, this.Configuration, SelectedMenu.GetSelectedMenu(SelectedItem.SLAVE, id));
            }
            // The header panel is filled last, for both page types.
            html = HeaderPanelGenerator.GeneratePanel(html, this.Configuration);
            
            return html;
        }

        /// <summary>
        /// Returns the first slave whose ID equals id, or null when no slave matches.
        /// </summary>
        private Telvilor.Internal.Configuration.Sections.TelvilorDevice GetSlaveByID(string id)
        {
            foreach (Telvilor.Internal.Configuration.Sections.SlaveSettings cur in this.Configuration.SlaveSettings)
            {
                if (cur.ID.Equals(id))
                {
                    return cur;
                }
            }

            return null;
        }

        private string GenerateControls(string html, string fileName, string slave_id)
        {
            // Without a readable configuration file, the controls are emptied, the button count is
            // set to 0 and the area height defaults to 200. The slider, group, switcher and
            // encoder placeholders are left untouched in this path.
            if (html == null || fileName == null || !System.IO.File.Exists(fileName))
            {
                html = html.Replace("%RC_CONTROLS%", "");
                html = html.Replace("%RC_CONTROL_BUTTONS_COUNT%", "0");
                html = html.Replace("%RC_CONTROL_TOTAL_HEIGHT%", "200");

                return html;
            }

            DeviceXml xmlConfiguration = RCXmlConfiguration.Load(fileName);

            // max_height tracks the lowest bottom edge of any control. btn_cnt and grp_cnt are
            // advanced by GenerateButton through ref, and grp_cnt starts at 1.
            int max_height = 0;
            int btn_cnt = 0;
            int grp_cnt = 1;

            bool switcher = false;
            string controls = "";

            // Knobs are counted together with sliders for %RC_SLIDERS_COUNT%.
            int sliders_count = xmlConfiguration.GetControlCount(typeof(Slider)) + xmlConfiguration.GetControlCount(typeof(Knob));

            // control_id advances for every control, whether its type is matched or not. It gives
            // frames, panels, checkboxes, ADIO, text, text boxes and panel titles their element
            // IDs; radio buttons and images use their own counters, which advance only for their
            // own type.
            int control_id = 0;
            int def_rbn_group = 0;
            int img_count = 0;

            foreach (RCControl control in xmlConfiguration.GetAllControls())
            {
                // The bottom edge uses the control's own top, not the parent panel offset: top 30
                // with height 50 gives 80, and the page height later becomes 80 + 40 = 120 if that
                // is the largest.
                int height = control.GetIntHeight() + control.GetIntTop();

                // The switcher flag comes from the last control whose parent panel has a Buttons
                // section, because later controls overwrite earlier values.
                if(control.ParentPanel != null && control.ParentPanel.Buttons != null)
                {
                    switcher = control.ParentPanel.Buttons.Switcher;
                }

                if (height > max_height)
                {
                    max_height = height;
                }

                string html_ctrl = "";
                // Types are matched exactly with GetType(), so a subclass matches none of the
                // branches. An unmatched control produces empty markup but still counts toward
                // max_height and control_id.
                if (control.GetType() == typeof(Frame))
                {
                    html_ctrl = GenerateFrame(control_id, control);
                }
                else if (control.GetType() == typeof(Panel))
                {
                    // Panels write their LEDs into controls directly through ref, so the LED
                    // markup lands before the panel's own markup, which is appended at the end of
                    // this iteration.
                    html_ctrl = GeneratePanel(control_id, control, ref controls);
                }
                else if (control.GetType() == typeof(Label))
                {
                    html_ctrl = GenerateLabel(control);
                }
                else if (control.GetType() == typeof(Checkbox))
                {
                    html_ctrl = GenerateCheckbox(control_id, control);
                }
                else if (control.GetType() == typeof(ADIO))
                {
                    html_ctrl = GenerateADIO(control_id, control);
                }
                else if (control.GetType() == typeof(RadioButton))
                {
                    html_ctrl = GenerateRadioButton(def_rbn_group, control);
                    def_rbn_group++;
                }
                else if (control.GetType() == typeof(Text))
                {
                    html_ctrl = GenerateText(control_id , control);
                }
                else if (control.GetType() == typeof(TextBox))
                {
                    html_ctrl = GenerateTextBox(control_id, control);
                }
                else if (control.GetType() == typeof(Button))
                {
                    html_ctrl = GenerateButton(control, ref btn_cnt, ref grp_cnt);
                }
                else if (control.GetType() == typeof(Knob))
                {
                    this.isThereEnc = true;
                    html_ctrl = GenerateKnob(control, xmlConfiguration.Panels, ref controls);
                }
                else if (control.GetType() == typeof(Slider))
                {
                    html_ctrl = GenerateSlider(control);
                }
                else if (control.GetType() == typeof(Image))
                {
                    html_ctrl = GenerateImage(img_count, slave_id, control);
                    img_count++;
                }
                else if (control.GetType() == typeof(PanelTitle))
                {
                    html_ctrl = GeneratePanelTitle(control_id, control);
                }

                int left = control.GetIntLeft();
                int top = control.GetIntTop();

                // Children of a panel are placed relative to it, plus 2 pixels: a control at left
                // 10 inside a panel at left 100 ends up at 112.
                if(control.ParentPanel != null)
                {
                    left = left + control.ParentPanel.GetIntLeft() + 2;
                    top = top + control.ParentPanel.GetIntTop() + 2;
                }

                html_ctrl = html_ctrl.Replace("%RC_CONTROL_LEFT%", left.ToString());
                html_ctrl = html_ctrl.Replace("%RC_CONTROL_TOP%", top.ToString());

                // For knobs, %RC_KNOB_BTN_TOP% sits 5 pixels below the knob, so top 40 with height
                // 60 gives 105. Here the height string is parsed as an integer.
                if (control.GetHeight() != "" && control.GetHeight() != null)
                {
                    if (control.GetTypeName() == "Knob")
                    {
                        int knobHeight = int.Parse(control.GetHeight());
                        html_ctrl = html_ctrl.Replace("%RC_KNOB_BTN_TOP%", (top + knobHeight + 5).ToString());
                    }
                }

                // Width and height are inserted as the raw strings from the configuration, not as
                // the parsed integers.
                html_ctrl = html_ctrl.Replace("%RC_CONTROL_WIDTH%", control.GetWidth());
                html_ctrl = html_ctrl.Replace("%RC_CONTROL_HEIGHT%", control.GetHeight());
                // The control markup needs its own %SLAVE_ID% pass, since GeneratePage replaced
                // that placeholder in the template before this markup was inserted.
                html_ctrl = html_ctrl.Replace("%SLAVE_ID%", slave_id);

                controls += html_ctrl;
                control_id++;
            }

            // Page-wide values are filled only after the loop because they depend on every
            // control; the switcher and encoder flags are written as the strings true or false.
            if(switcher)
            {
                html = html.Replace("%IS_SWITCHER%", "true");
            }
            else
            {
                html = html.Replace("%IS_SWITCHER%", "false");
            }

            if(this.isThereEnc)
            {
                html = html.Replace("%THERE_IS_ENCODER%", "true");
            }
            else
            {
                html = html.Replace("%THERE_IS_ENCODER%", "false");
            }


            html = html.Replace("%RC_CONTROLS%", controls);
            html = html.Replace("%RC_CONTROL_BUTTONS_COUNT%", btn_cnt.ToString());
            html = html.Replace("%RC_SLIDERS_COUNT%", sliders_count.ToString());
            html = html.Replace("%RC_BUTTON_GROUPS_COUNT%", grp_cnt.ToString());

            // Adds 40 pixels of space below the lowest control edge.
            html = html.Replace("%RC_CONTROL_TOTAL_HEIGHT%", (max_height + 40).ToString());

            return html;
        }

        /// <summary>
        /// Borderless frames get the empty border style and hidden rounded corners, while bordered
        /// frames clear both placeholders.
        /// </summary>
        private string GenerateFrame(int id, RCControl control)
        {
    
            string result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "rcFrame.htm");

            result = result.Replace("%RC_CONTROL_ID%", "frame" + id);

            if (!(control as Frame).Border)
            {
                result = result.Replace("%RC_CONTROL_BORDER%", EMPTY_BORDER);
                result = result.Replace("%RC_CONTROL_ROUND_ANGELS_VISIBILITY%", NOT_VISIBLE_ANGLE);
            }
            else
            {
                result = result.Replace("%RC_CONTROL_BORDER%", "");
                result = result.Replace("%RC_CONTROL_ROUND_ANGELS_VISIBILITY%", "");
            }

            // A frame label is placed on the frame's top edge, offset by 75 pixels: a frame 275
            // wide gives (275 - 75) / 2 = 100 px of left margin. Without a label, the label
            // element is hidden.
            if ((control as Frame).Label != null)
            {
                string style = "";
                int width = control.GetIntWidth();
                width = (width - 75)/2;

                style = "margin: -9px 0px 0px " + width + "px;z-index:10";

                result = result.Replace("%RC_LABEL_STYLE%", style);
            }
            else
            {
                result = result.Replace("%RC_LABEL_STYLE%", NOT_VISIBLE_STYLE);
            }

            if ((control as Frame).Label != null)
            {
                result = result.Replace("%RC_CONTROL_VALUE%", (control as Frame).Label);
            }
            else
            {
                result = result.Replace("%RC_CONTROL_VALUE%", (control as Frame).Label);
            }
            
            return result;
        }

        /// <summary>
        /// Returns only the panel's own markup. Its LEDs are rendered by GenerateLed and appended
        /// to ctrls, numbered from led0 within this panel.
        /// </summary>
        private string GeneratePanel(int id, RCControl control, ref string ctrls)
        {
            string result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "panelRCControl.htm");

            result = result.Replace("%RC_CONTROL_ID%", "panel" + id);


            string controls = "";
            int leds_counter = 0;
            if ((control as Panel).Leds != null)
            {
                foreach (Led childControl in (control as Panel).Leds.Controls)
                {
                    string child_html = GenerateLed(control, childControl, leds_counter);
                    controls += child_html;
                    leds_counter++;
                }

                ctrls += controls;
            }

            return result;
        }

        /// <summary>
        /// A label with Text shows that text statically; without Text it shows a placeholder and a
        /// getLcd script. %RC_CONTROL_NUM% is replaced after the script is inserted, so the
        /// script's own placeholder also gets the control Id.
        /// </summary>
        private string GenerateLabel(RCControl control)
        {
            string result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "labelRCControl.htm");
            result = result.Replace("%RC_CONTROL_ID%", "label" + control.Id);
            if ((control as Label).Text != null)
            {
                result = result.Replace("%RC_CONTROL_VALUE%", (control as Label).Text);
                result = result.Replace("%LCD_SCRIPT%", "");
            }
            else
            {
                result = result.Replace("%RC_CONTROL_VALUE%", "label" + control.Id);
                result = result.Replace("%LCD_SCRIPT%", "<script type=\"text/javascript\">" +
                                                        "getLcd('%RC_CONTROL_NUM%');" +
                                                        "</script>");
            }

            result = result.Replace("%RC_CONTROL_NUM%", control.Id);

            return result;
        }

        /// <summary>
        /// btnCount is pre-incremented, so buttons are numbered from 1 and the final value equals
        /// the number of buttons.
        /// </summary>
        private string GenerateButton(RCControl control, ref int btnCount, ref int grpCount)
        {
            string result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "buttonRCControl.htm");

            Button btn = control as Button;

            int id = ++btnCount;
            string href_id = "";
            if(btn.Configurable)
            {
                result = result.Replace("%RC_CLICK_FUNC%", BTN_CLICK_FUNC);
            }
            else
            {
                result = result.Replace("%RC_CLICK_FUNC%", AV_CLICK_FUNC);
            }

            // The element ID depends on the button kind: RGB buttons get rgbBtnN, configurable
            // ones noRgbBtnN, and the rest btnNgrpG, for example btn3grp2. Only the last kind
            // raises grpCount, setting it to one past the highest group seen, so group 3 with
            // grpCount 1 makes it 4.
            if (btn.RGBEn > 0)
            {
                href_id = "rgbBtn" + id;
            }
            else if (btn.Configurable)
            {
                href_id = "noRgbBtn" + id;
            }
            else
            {
                href_id = "btn" + id + "grp" + btn.Group;
                if (btn.Group >= grpCount)
                {
                    grpCount = btn.Group + 1;
                }
            }

            result = result.Replace("%RC_CONTROL_ID%", href_id);
            result = result.Replace("%RC_CONTROL_NUM%", control.Id);


            // Labels and behaviours from the device settings are keyed by the button number as a
            // string. A missing label falls back to FixedLabel and then to a non-breaking space,
            // and a missing behaviour falls back to "r".
            Telvilor.Internal.Configuration.Sections.TelvilorDevice slave = this.Configuration.GetTelvilorDeviceByID(this.ID);
            object label = slave.ButtonLabels[id.ToString()];
            object behavior = slave.ButtonBehavior[id.ToString()];

            if (label == null)
            {
                label = btn.FixedLabel;

                if (label != null)
                {
                    result = result.Replace("%RC_CONTROL_LABEL%", label.ToString());
                }
                else
                {
                    result = result.Replace("%RC_CONTROL_LABEL%", "&nbsp;");
                }
            }
            else
            {
                result = result.Replace("%RC_CONTROL_LABEL%", label.ToString());
            }


            if (behavior == null)
            {
                behavior = "r";
                if (behavior != null)
                {
                    result = result.Replace("%RC_CONTROL_BUTTON_BEHAVIOR%", behavior.ToString());
                }
                else
                {
                    result = result.Replace("%RC_CONTROL_BUTTON_BEHAVIOR%", "r");
                }
            }
            else
            {
                result = result.Replace("%RC_CONTROL_BUTTON_BEHAVIOR%", behavior.ToString());
            }

            return result;
        }

        /// <summary>
        /// The knob's LEDs are gathered from the panels before the zero-height check; a knob of
        /// zero height returns empty markup and adds no LEDs.
        /// </summary>
        private string GenerateKnob(RCControl control, Panels panels, ref string ctrls)
        {
            string result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "knobRCControl.htm");

            Knob knob = control as Knob;

            List<Led> knobLeds = knob.GetLeds(panels);

            if (knob.GetIntHeight() == 0)
            {
                return String.Empty;
            }

            result = result.Replace("%RC_CONTROL_ID%", "knob" + control.Id);
            // The knob starts at its minimum value, uses its upper-cased Name as the command name
            // and keeps its label hidden.
            result = result.Replace("%RC_CONTROL_VALUE%", knob.MinVal.ToString());
            result = result.Replace("%RC_CONTROL_LEDS_COUNT%", knobLeds.Count.ToString());
            result = result.Replace("%RC_COMMAND_NAME%", knob.Name.ToUpper());
            result = result.Replace("%RC_CONTROL_MAX_VAL%", knob.MaxVal.ToString());
            result = result.Replace("%RC_CONTROL_MIN_VAL%", knob.MinVal.ToString());

            result = result.Replace("%RC_PARENT_TYPE%", knob.GetType().Name);
            result = result.Replace("%RC_LABEL_STYLE%", NOT_VISIBLE_STYLE);
            result = result.Replace("%RC_CONTROL_LABEL%", "");
            result = result.Replace("%RC_CONTROL_NUM%", control.Id);

            // The orientation is vertical only when height exceeds width, so a square knob counts
            // as horizontal.
            if (knob.GetIntHeight() > knob.GetIntWidth())
            {
                result = result.Replace("%RC_CONTROL_TYPE%", VERTICAL);
            }
            else
            {
                result = result.Replace("%RC_CONTROL_TYPE%", HORIZONTAL);
            }

            string controls = "";
            int leds_counter = 0;
            // LED markup is appended to ctrls rather than returned, numbered from led0 for this
            // knob.
            foreach (Led led in knobLeds)
            {
                string child_html = GenerateLed(knob, led, leds_counter);
                controls += child_html;
                leds_counter++;
            }

            ctrls += controls;

            return result;
        }

        /// <summary>
        /// Sliders report no LEDs, use their upper-cased Function as the command name and use their
        /// Name as the label.
        /// </summary>
        private string GenerateSlider(RCControl control)
        {
            string result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "sliderRCControl.htm");

            Slider slider = control as Slider;

            result = result.Replace("%RC_CONTROL_ID%", "slider" + control.Id);
            result = result.Replace("%RC_CONTROL_VALUE%", slider.MinVal.ToString());
            result = result.Replace("%RC_CONTROL_LEDS_COUNT%", "0");
            result = result.Replace("%RC_COMMAND_NAME%", slider.Function.ToUpper());
            result = result.Replace("%RC_CONTROL_MAX_VAL%", slider.MaxVal.ToString());
            result = result.Replace("%RC_CONTROL_MIN_VAL%", slider.MinVal.ToString());
            result = result.Replace("%RC_CONTROL_LABEL%", slider.Name);
            result = result.Replace("%RC_CONTROL_NUM%", control.Id);

            if (slider.GetIntHeight() > slider.GetIntWidth())
            {
                result = result.Replace("%RC_CONTROL_TYPE%", VERTICAL);

                //Fix style of the label.
                int width = slider.GetIntWidth();
                int height = slider.GetIntHeight();

                // The vertical slider label is 100 px wide and centred over the slider, and the
                // value text sits one pixel below the slider near its right edge: width 40 and
                // height 200 give a label margin of -30, a text top of 201 and a text left of 11.
                int toCenter = (width / 2) - 50;
                int topAdjust = height + 1;
                int leftAdjust = width - 29;

                result = result.Replace("%RC_LABEL_STYLE%", string.Format("margin: -20px 0px 0px {0}px;width:100px;text-align:center;", toCenter));
                result = result.Replace("%RC_TEXT_STYLE%", string.Format("margin: {0}px 0px 0px {1}px;", topAdjust, leftAdjust));
            }
            else
            {
                result = result.Replace("%RC_CONTROL_TYPE%", HORIZONTAL);
                result = result.Replace("%RC_LABEL_STYLE%", HORIZONTAL_STYLE);

                // Horizontal slider text starts 30 pixels in from the right end, so width 150
                // gives a left margin of 120.
                int leftAdjust = slider.GetIntWidth() - 30;

                result = result.Replace("%RC_TEXT_STYLE%", string.Format("margin: -20px 0px 0px {0}px;", leftAdjust));
            }

            return result;
        }

        /// <summary>
        /// LEDs are hidden only when WebVisble is exactly FALSE or False, so other spellings still
        /// render. The position is offset by the LED's parent panel plus 2 pixels, the same rule
        /// GenerateControls uses.
        /// </summary>
        private string GenerateLed(RCControl parent, Led led, int ledId)
        {
            string result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "ledRCControl.htm");

            int left = led.GetIntLeft();
            int top = led.GetIntTop();

            if(led.WebVisble== "FALSE" || led.WebVisble == "False")
            {
                return "";
            }

            if (led.ParentPanel != null)
            {
                left = left + led.ParentPanel.GetIntLeft() + 2;
                top = top + led.ParentPanel.GetIntTop() + 2;
            }

            result = result.Replace("%RC_CONTROL_ID%", "led" + ledId.ToString());
            result = result.Replace("%RC_CONTROL_LEFT%", left.ToString());
            result = result.Replace("%RC_CONTROL_TOP%", top.ToString());
            result = result.Replace("%RC_CONTROL_WIDTH%", led.GetWidth());
            result = result.Replace("%RC_CONTROL_HEIGHT%", led.GetHeight());

            result = result.Replace("%RC_CONTROL_DISABLED_COLOR%", led.GetRGBDisabledColor());
            result = result.Replace("%RC_CONTROL_ENABLED_COLOR%", led.GetRGBEnabledColor());

            // The parent ID uses the knob prefix for every parent type; the type name is given
            // separately in %RC_PARENT_TYPE%.
            result = result.Replace("%RC_PARENT_ID%", "knob" + parent.Id);
            result = result.Replace("%RC_PARENT_TYPE%", parent.GetType().Name);

            return result;
        }

        /// <summary>
        /// The image is referenced under a generated name built from the slave ID, the per-page
        /// image index and the source file's extension, for example image05_2 followed by a dot and
        /// that extension. The source path supplies only the extension.
        /// </summary>
        private string GenerateImage(int id, string slaveId, RCControl control)
        {
            string result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "imageRCControl.htm");
            
            string fileName = (control as Image).FilePath;
            fileName = Utils.GetShortFileName(fileName);
                

            result = result.Replace("%RC_CONTROL_ID%", "image" + id);
            result = result.Replace("%RC_CONTROL_FILENAME%", "image" + slaveId + "_" + id + "." + Utils.GetExtension(fileName));

            return result;
        }

        private string GenerateCheckbox(int id, RCControl control)
        {
            string result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "checkboxRCControl.htm");

            // Checkboxes whose Function is ADIO, in any letter case, are dropped unless their Name
            // is DIGITAL OUT; both values are compared after upper-casing.
            if((control as Checkbox).Function.ToUpper() == "ADIO" && (control as Checkbox).Name.ToUpper() != "DIGITAL OUT")
            {
                return "";
            }

            result = result.Replace("%RC_CONTROL_ID%", "chk" + id);
            result = result.Replace("%RC_COMMAND_NAME%", (control as Checkbox).Function.ToUpper());
            result = result.Replace("%RC_CONTROL_LABEL%", (control as Checkbox).Name);
            result = result.Replace("%PORT_NUM%", (control as Checkbox).PortNum);
            result = result.Replace("%RC_LABEL_STYLE%", CHK_LABEL_STYLE);

            return result;
        }

        /// <summary>
        /// id comes from the radio button counter, so the third radio button on the page becomes
        /// rbn2. GroupName and FC_Value go into the markup unchanged.
        /// </summary>
        private string GenerateRadioButton(int id, RCControl control)
        {
            string result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "radioButtonRCControl.htm");

            result = result.Replace("%RC_CONTROL_ID%", "rbn" + id);
            result = result.Replace("%RC_COMMAND_NAME%", (control as RadioButton).Function.ToUpper());
            result = result.Replace("%RC_CONTROL_LABEL%", (control as RadioButton).Name);
            result = result.Replace("%RC_CONTROL_GROUP%", (control as RadioButton).GroupName);
            result = result.Replace("%FC_VALUE%", (control as RadioButton).FC_Value);
            result = result.Replace("%RC_LABEL_STYLE%", CHK_LABEL_STYLE);

            return result;
        }

        /// <summary>
        /// Static text takes its element ID from control_id and its value, font and colour from the
        /// configuration.
        /// </summary>
        private string GenerateText(int id, RCControl control)
        {
            string result = "";

            result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "textRCControl.htm");
           
            result = result.Replace("%RC_CONTROL_ID%", "text" + id);

            result = result.Replace("%RC_CONTROL_VALUE%", (control as Text).Value);
            result = result.Replace("%RC_CONTROL_FONT%", (control as Text).Font);
            result = result.Replace("%RC_CONTROL_COLOR%", (control as Text).GetTextColor());

            return result;
        }

        /// <summary>
        /// PortNum is 1-based here: port 1 reads ADIOMode(0), and ports of 0 or below produce no
        /// markup.
        /// </summary>
        private string GenerateADIO(int id, RCControl control)
        {
            string result = "";

            int port = Int32.Parse((control as ADIO).PortNum);

            if (port <= 0)
            {
                return "";
            }

            // Ports in DO mode render as a DOUT checkbox with its description 180 px left of the
            // control. Every other mode renders as an ADIN text box with its description 155 px
            // left, labelled Digital In for DI and Analog In otherwise. A control at left 300
            // gives 120 or 145.
            if (this.Configuration.MasterSettings.ADIOMode(port - 1) == "DO")
            {
                result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "checkboxADIORCControl.htm");

                result = result.Replace("%RC_CONTROL_ID%", "chk" + id);
                result = result.Replace("%RC_COMMAND_NAME%", "DOUT");
                result = result.Replace("%RC_CONTROL_LABEL%", ("ADIO " + (control as ADIO).PortNum.ToString() + " Digital Out Close"));
                result = result.Replace("%PORT_NUM%", (control as ADIO).PortNum);
                result = result.Replace("%RC_LABEL_STYLE%", CHK_LABEL_STYLE);

                result = result.Replace("%TXTBOX_DESC_LEFT%", ((control as ADIO).GetIntLeft() - 180).ToString());
            }
            else
            {
                result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "textBoxRCControl.htm");

                result = result.Replace("%RC_CONTROL_ID%", "text" + id);
                result = result.Replace("%RC_CONTROL_VALUE%", (control as ADIO).Value);
                result = result.Replace("%RC_CONTROL_FONT%", (control as ADIO).Font);
                result = result.Replace("%RC_CONTROL_COLOR%", (control as ADIO).GetTextColor());
                result = result.Replace("%RC_COMMAND_NAME%", "ADIN");
                result = result.Replace("%PORT_NUM%", (control as ADIO).PortNum);
                result = result.Replace("%TXTBOX_DESC_LEFT%", ((control as ADIO).GetIntLeft() - 155).ToString());
                
                if (this.Configuration.MasterSettings.ADIOMode(port - 1) == "DI")
                {
                    result = result.Replace("%TXTBOX_DESC%", ("ADIO " + (control as ADIO).PortNum.ToString() + " Digital In: "));
                }
                else
                {
                    result = result.Replace("%TXTBOX_DESC%", ("ADIO " + (control as ADIO).PortNum.ToString() + " Analog In: "));
                }           
            }

            return result;
        }

        private string GenerateTextBox(int id, RCControl control)
        {
            string result = "";
            // The ADIN check compares the port's mode with the control's Name.
            int port = Int32.Parse((control as TextBox).PortNum);

            if ((control as TextBox).Function == "ADIN" && this.Configuration.MasterSettings.ADIOMode(port - 1) != (control as TextBox).Name)
            {
                return "";
            }

            result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "textBoxRCControl.htm");

            result = result.Replace("%RC_CONTROL_ID%", "text" + id);
            result = result.Replace("%RC_CONTROL_VALUE%", (control as TextBox).Value);
            result = result.Replace("%RC_CONTROL_FONT%", (control as TextBox).Font);
            result = result.Replace("%RC_CONTROL_COLOR%", (control as TextBox).GetTextColor());
            result = result.Replace("%RC_COMMAND_NAME%", (control as TextBox).Function);

            // The description sits 70 pixels left of the text box.
            result = result.Replace("%TXTBOX_DESC_LEFT%", ((control as TextBox).GetIntLeft() - 70).ToString());
            result = result.Replace("%TXTBOX_DESC%", (control as TextBox).Desc);
            result = result.Replace("%PORT_NUM%", (control as TextBox).PortNum);

            return result;
        }

        /// <summary>
        /// A panel title uses the name from WebView when one is present and its own Name otherwise;
        /// its element ID uses the text prefix with control_id.
        /// </summary>
        private string GeneratePanelTitle(int id, RCControl control)
        {
            string result = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "panelTitleRCControl.htm");
            result = result.Replace("%RC_CONTROL_ID%", "text" + id);
            if ((control as PanelTitle).WebView != null)
            {
                result = result.Replace("%RC_CONTROL_LABEL%", (control as PanelTitle).WebView.Name);
            }
            else
            {
                result = result.Replace("%RC_CONTROL_LABEL%", (control as PanelTitle).Name);
            }
            return result;
        }
            
        /// <summary>
        /// Loads the page template and sets only its switcher flag, writing 1 or 0 rather than the
        /// true or false that GenerateControls writes.
        /// </summary>
        private string GenerateButtons(bool is_switcher)
        {
            string buttons = ResourceGetter.GetString(ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME);

            if (is_switcher)
            {
                buttons = buttons.Replace("%IS_SWITCHER%", "1");
            }
            else
            {
                buttons = buttons.Replace("%IS_SWITCHER%", "0");
            }

            return buttons;
        }

    }
}
