/*
 * Root of a device description deserialized from a DeviceXml element: model, icon file name,
 * master/slave type, ports and a list of panels. GetAllControls flattens every panel and its child
 * controls into one list and links each child to its panel through ParentPanel, so later code can
 * find a control's container. GetControlCount adds up how many controls of one given type all the
 * panels hold. Both methods walk Panels.Controls.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using Telvilor.Internal.RCConfiguration.Controls;

namespace Telvilor.Internal.RCConfiguration
{
    /// <summary>
    /// External object
    /// </summary>
    [XmlRoot("DeviceXml")]
    public class DeviceXml
    {        
        [XmlElement("Model")]
        public string Model;
        [XmlElement("IconFileName")]
        public string IconFileName;
        [XmlElement("MasterSlaveType")]
        public string MasterSlaveType;
        [XmlElement("Ports")]
        public Ports Ports;
        [XmlElement("Panels")]
        public Panels Panels;

        #region Constructor
        public DeviceXml()
        {
            // Ports and Panels are created here, so a DeviceXml built in code has both containers
            // non-null before any deserialization fills them.
            Model = null;
            MasterSlaveType = null;
            Ports = new Ports();
            Panels = new Panels();
        }
        #endregion

        #region Methods
        
        /// <summary>
        /// For each panel the output holds the panel itself, then its title, then its children
        /// grouped by kind in the order of the blocks below. A panel with a title and two frames
        /// yields [panel, title, frame1, frame2]. Null panels are skipped, as are null containers
        /// or null lists inside a panel.
        /// </summary>
        public List<RCControl> GetAllControls()
        {
            List<RCControl> controls = new List<RCControl>();
            foreach (Panel panel in Panels.Controls) {
                // temp list for current panel
                List<RCControl> tmp_list = new List<RCControl>();
                if (panel != null) {
                    controls.Add(panel);
                    if (panel.PanelTitle != null)
                        tmp_list.Add(panel.PanelTitle);
                    if (panel.Frames != null && panel.Frames.Controls != null) {
                        foreach (Frame control in panel.Frames.Controls) {
                            tmp_list.Add(control);
                        }
                    }
                    if (panel.Buttons != null && panel.Buttons.Controls != null) {
                        foreach (Button control in panel.Buttons.Controls) {
                            tmp_list.Add(control);
                        }
                    }
                    if (panel.Labels != null && panel.Labels.Controls != null) {
                        foreach (Label control in panel.Labels.Controls) {
                            tmp_list.Add(control);
                        }
                    }
                    if (panel.Knobs != null && panel.Knobs.Controls != null) {
                        foreach (Knob control in panel.Knobs.Controls) {
                            tmp_list.Add(control);
                        }
                    }
                    if (panel.Sliders != null && panel.Sliders.Controls != null) {
                        foreach (Slider control in panel.Sliders.Controls) {
                            tmp_list.Add(control);
                        }
                    }
                    if (panel.Checkboxes != null && panel.Checkboxes.Controls != null) {
                        foreach (Checkbox control in panel.Checkboxes.Controls) {
                            tmp_list.Add(control);
                        }
                    }

                    if (panel.ADIOPorts != null && panel.ADIOPorts.Controls != null)
                    {
                        foreach (ADIO control in panel.ADIOPorts.Controls)
                        {
                            tmp_list.Add(control);
                        }
                    }


                    if (panel.RadioButtons != null && panel.RadioButtons.Controls != null)
                    {
                        foreach (RadioButton control in panel.RadioButtons.Controls)
                        {
                            tmp_list.Add(control);
                        }
                    }

                    if (panel.Texts != null && panel.Texts.Controls != null) {
                        foreach (Text control in panel.Texts.Controls) {
                            tmp_list.Add(control);
                        }
                    }
                    if (panel.TextBoxes != null && panel.TextBoxes.Controls != null) {
                        foreach (TextBox control in panel.TextBoxes.Controls) {
                            tmp_list.Add(control);
                        }
                    }
                    if (panel.Leds != null && panel.Leds.Controls != null) {
                        foreach (Led control in panel.Leds.Controls) {
                            tmp_list.Add(control);
                        }
                    }
                    if (panel.Images != null && panel.Images.Controls != null) {
                        foreach (Image control in panel.Images.Controls) {
                            tmp_list.Add(control);
                        }
                    }
                    // The Buttons container is added after all the child controls, as a control in
                    // its own right, and it also receives ParentPanel.
                    if (panel.Buttons != null && panel.Buttons.Controls != null)
                        tmp_list.Add(panel.Buttons);

                    // This overwrites any earlier ParentPanel, so each call reassigns children to
                    // the panel that holds them in the current tree.
                    foreach (RCControl control in tmp_list) {
                        control.ParentPanel = panel;
                    }
                    controls.AddRange(tmp_list);
                    
                }
            }
            return controls;
        }

        /// <summary>
        /// The type must be equal exactly, so a subclass type matches none of the branches. Only
        /// Frame, Button, Label, Knob, Slider, Checkbox, ADIO, RadioButton, Text and TextBox are
        /// counted; any other type returns 0. For example, two panels with 3 and 2 frames give 5
        /// for typeof(Frame).
        /// </summary>
        public int GetControlCount(Type type) {
            int count = 0;
                        foreach (Panel panel in Panels.Controls) {
                            if (typeof(Frame) == type && panel.Frames != null && panel.Frames.Controls != null) {
                                count += panel.Frames.Controls.Count;
                            }
                            if (typeof(Button) == type && panel.Buttons != null && panel.Buttons.Controls != null) {
                                count += panel.Buttons.Controls.Count;
                            }
                            if (typeof(Label) == type && panel.Labels != null && panel.Labels.Controls != null) {
                                count += panel.Labels.Controls.Count;
                            }
                            if (typeof(Knob) == type && panel.Knobs != null && panel.Knobs.Controls != null) {
                                count += panel.Knobs.Controls.Count;
                            }
                            if (typeof(Slider) == type && panel.Sliders != null && panel.Sliders.Controls != null) {
                                count += panel.Sliders.Controls.Count;
                            }
                            if (typeof(Checkbox) == type && panel.Checkboxes != null && panel.Checkboxes.Controls != null) {
                                count += panel.Checkboxes.Controls.Count;
                            }
                            if (typeof(ADIO) == type && panel.ADIOPorts != null && panel.ADIOPorts.Controls != null) {
                                count += panel.ADIOPorts.Controls.Count;
                            }
                            if (typeof(RadioButton) == type && panel.RadioButtons != null && panel.RadioButtons.Controls != null) {
                                count += panel.RadioButtons.Controls.Count;
                            }
                            if (typeof(Text) == type && panel.Texts != null && panel.Texts.Controls != null) {
                                count += panel.Texts.Controls.Count;
                            }
                            if (typeof(TextBox) == type && panel.TextBoxes != null && panel.TextBoxes.Controls != null) {
                                count += panel.TextBoxes.Controls.Count;
                            }
                        }
                        return count;
                    }

        #endregion
    }
}
