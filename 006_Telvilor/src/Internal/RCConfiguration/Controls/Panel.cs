/*
 * Describes one remote control panel deserialized from XML: its type, size, position, title and
 * one optional container for each kind of child control. The layout getters get left, top, width
 * and height by splitting the comma-separated PanelPosition and PanelSize strings, after letting
 * the WebView's Size replace PanelSize when it is present. Validate requires a type and a title,
 * then runs the base size and position checks.
 */
using System;
using System.Xml.Serialization;
using System.Drawing;
using Telvilor.WebGenerator.Resources;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    /// <summary>
    /// External object
    /// </summary>
    public class Panel : RCControl
    {
        /// <summary>
        /// Each field maps to a child element of the same name. An element absent from the XML
        /// leaves its field null, so code reading these containers has to null-check each one.
        /// </summary>
        [XmlElement("PanelType")]
        public string PanelType;
        [XmlElement("PanelSize")]
        public string PanelSize;
        [XmlElement("PanelPosition")]
        public string PanelPosition;
        [XmlElement("PanelTitle")]
        public PanelTitle PanelTitle;
        [XmlElement("Frames")]
        public Frames Frames;
        [XmlElement("Labels")]
        public Labels Labels;
        [XmlElement("Checkboxes")]
        public Checkboxes Checkboxes;
        [XmlElement("Ports")]
        public Ports Ports;
        [XmlElement("RadioButtons")]
        public RadioButtons RadioButtons;
        [XmlElement("Sliders")]
        public Sliders Sliders;
        [XmlElement("Knobs")]
        public Knobs Knobs;
        [XmlElement("Leds")]
        public Leds Leds;
        [XmlElement("Texts")]
        public Texts Texts;
        [XmlElement("TextBoxes")]
        public TextBoxes TextBoxes;
        [XmlElement("Buttons")]
        public Buttons Buttons;
        [XmlElement("Images")]
        public Images Images;
        [XmlElement("ADIOPorts")]
        public ADIOPorts ADIOPorts;

        public Panel() {
            PanelType = null;
            PanelSize = null;
            PanelPosition = null;
            PanelTitle = null;
            Frames = null;
            Labels = null;
            Buttons = null;
            Sliders = null;
            Knobs = null;
            Leds = null;
            Images = null;
        }

        /// <summary>
        /// Returns the part of PanelPosition before the comma: "10, 20" is stripped to "10,20",
        /// split into ["10","20"] and gives "10". A null position, or one without exactly one
        /// comma, gives an empty string.
        /// </summary>
        public override string GetLeft()
        {
            string res = "";
            // Every call has side effects: a non-null WebView Size overwrites PanelSize, and the
            // position with its spaces removed is written back to PanelPosition.
            if (WebView != null && WebView.Size != null)
                PanelSize = WebView.Size;
            // replace all spaces
            if (PanelPosition != null) {
                PanelPosition = PanelPosition.Replace(" ", "");
                string[] data = PanelPosition.Split(new string[] { "," }, StringSplitOptions.None);
                if (data.Length == 2) {
                    res = data[0];
                }
            }

            return res;
        }

        public override string GetTop() {
            string res = "";
            if (WebView != null && WebView.Size != null)
                PanelSize = WebView.Size;
            // replace all spaces
            if (PanelPosition != null) {
                PanelPosition = PanelPosition.Replace(" ", "");
                string[] data = PanelPosition.Split(new string[] { "," }, StringSplitOptions.None);
                if (data.Length == 2) {
                    res = data[1];
                }
            }

            return res;
        }

        /// <summary>
        /// Width is the first part of PanelSize after the same WebView override, so "300, 200"
        /// gives "300". GetHeight returns the second part, "200", under the same exactly-one-comma
        /// rule.
        /// </summary>
        public override string GetWidth() {
            string res = "";
            if (WebView != null && WebView.Size != null)
                PanelSize = WebView.Size;
            // replace all spaces
            if (PanelSize != null) {
                PanelSize = PanelSize.Replace(" ", "");
                string[] data = PanelSize.Split(new string[] { "," }, StringSplitOptions.None);
                if (data.Length == 2) {
                    res = data[0];
                }
            }

            return res;
        }

        public override string GetHeight() {
            string res = "";
            if (WebView != null && WebView.Size != null)
                PanelSize = WebView.Size;
            // replace all spaces
            if (PanelSize != null) {
                PanelSize = PanelSize.Replace(" ", "");
                string[] data = PanelSize.Split(new string[] { "," }, StringSplitOptions.None);
                if (data.Length == 2) {
                    res = data[1];
                }
            }
            return res;
        }

        /// <summary>
        /// The checks run in order, and the first failure is returned with the control description
        /// appended. CheckSize and CheckSizeAndPosition from RCControl run only after PanelType and
        /// PanelTitle both pass.
        /// </summary>
        public override WebGenerator.ValidationResult Validate()
        {
            if (Utils.IsNullOrEmpty(PanelType))
                return new WebGenerator.ValidationResult(false, "Wrong or absent PanelType value. " + GetControlDescription());
            if (Utils.IsNullOrEmpty(PanelTitle))
                return new WebGenerator.ValidationResult(false, "Wrong or absent PanelTitle value. " + GetControlDescription());
            WebGenerator.ValidationResult result = CheckSize();
            if (!result.IsSuccessfull)
                return result;
            result = CheckSizeAndPosition();
            if (!result.IsSuccessfull)
                return result;

            return WebGenerator.ValidationResult.GetSuccefullResult();
        }
    }
}
