/*
 * Base for controls read from XML, holding an id, a position string "x,y" and a size string "w,h",
 * plus optional WebView and DeviceView overrides. The geometry getters prefer the WebView value,
 * remove spaces, split on the comma and return "" unless there are exactly two parts. The GetInt
 * wrappers turn a failed parse into 0. The validation helpers reuse the same getters to report bad
 * size or position together with a description of the control, and GetRGBColor turns "r,g,b" into
 * lowercase hex.
 */
using System;
using System.Xml.Serialization;
using Telvilor.WebGenerator;

namespace Telvilor.Internal.RCConfiguration.Controls
{
    public abstract class RCControl
    {
        [XmlAttribute("Id")]
        public String Id;
        [XmlAttribute("Position")]
        public String Position;
        [XmlAttribute("Size")]
        public String Size;
        [XmlElement("WebView")]
        public ViewControl WebView;
        [XmlElement("DeviceView")]
        public ViewControl DeviceView;

        /// <summary>
        /// Not part of the XML, so it stays null after deserialization until code assigns it.
        /// </summary>
        [XmlIgnore]
        public Panel ParentPanel;

        public abstract ValidationResult Validate();

        public RCControl()
        {
            Id = null;
            Position = null;
            Size = null;
            WebView = null;
            DeviceView = null;
            ParentPanel = null;
        }

        /// <summary>
        /// A non-null WebView.Position wins even when malformed, and Position is then ignored. E.g.
        /// " 10, 20" gives "10"; "10" alone or "1,2,3" gives "".
        /// </summary>
        public virtual String GetLeft()
        {
            String result = "";
            String pos = null;

            if (WebView != null && WebView.Position != null)
                pos = WebView.Position;
            else
                pos = Position;

            if (pos != null)
            {
                pos = pos.Replace(" ", "");
                String[] numbers = pos.Split(new String[] { "," }, StringSplitOptions.None);

                if (numbers.Length == 2)
                {
                    result = numbers[0];
                }

            }

            return result;
        }

        /// <summary>
        /// Same source choice as GetLeft, taking the second part: "10,20" gives "20".
        /// </summary>
        public virtual String GetTop()
        {
            String result = "";
            String pos = null;

            if (WebView != null && WebView.Position != null)
                pos = WebView.Position;
            else
                pos = Position;

            if (pos != null)
            {
                pos = pos.Replace(" ", "");
                String[] numbers = pos.Split(new String[] { "," }, StringSplitOptions.None);
                if (numbers.Length == 2)
                {
                    result = numbers[1];
                }

            }
            return result;
        }

        /// <summary>
        /// Reads WebView.Size when present, else Size; the first part is the width, so "120,40"
        /// gives "120".
        /// </summary>
        public virtual String GetWidth()
        {
            String result = "";
            String pos = null;
            if (WebView != null && WebView.Size != null)
                pos = WebView.Size;
            else
                pos = Size;

            if (pos != null)
            {
                pos = pos.Replace(" ", "");
                String[] numbers = pos.Split(new String[] { "," }, StringSplitOptions.None);
                if (numbers.Length == 2)
                {
                    result = numbers[0];
                }

            }
            return result;
        }

        /// <summary>
        /// Second part of the same size string: "120,40" gives "40".
        /// </summary>
        public virtual String GetHeight()
        {
            String result = "";
            String size = null;
            if (WebView != null && WebView.Size != null)
                size = WebView.Size;
            else
                size = Size;
            if (size != null)
            {
                size = size.Replace(" ", "");
                String[] numbers = size.Split(new String[] { "," }, StringSplitOptions.None);
                if (numbers.Length == 2)
                {
                    result = numbers[1];
                }

            }
            return result;
        }

        /// <summary>
        /// An empty or non-numeric part makes int.Parse throw. The exception is swallowed and 0 is
        /// returned, so callers can't tell a real 0 from bad input; the other three GetInt methods
        /// behave the same way.
        /// </summary>
        public int GetIntLeft()
        {
            int result = 0;
            try
            {
                result = int.Parse(GetLeft());
            }
            catch
            {
            }
            return result;
        }

        public int GetIntTop()
        {
            int result = 0;
            try
            {
                result = int.Parse(GetTop());
            }
            catch
            {
            }
            return result;
        }

        public int GetIntWidth()
        {
            int result = 0;
            try
            {
                result = int.Parse(GetWidth());
            }
            catch
            {
            }
            return result;
        }

        public int GetIntHeight()
        {
            int result = 0;
            try
            {
                result = int.Parse(GetHeight());
            }
            catch
            {
            }
            return result;
        }

        /// <summary>
        /// Strips the namespace from the runtime type's full name, so a derived class Led gives
        /// "Led".
        /// </summary>
        public String GetTypeName()
        {
            String result = this.GetType().ToString();
            int index = result.LastIndexOf(".");
            if (index > 0)
                result = result.Substring(index + 1, result.Length - (index + 1));
            return result;
        }

        /// <summary>
        /// Only a WebView.Visible of exactly "0" hides the control; a missing WebView, a null value
        /// or any other string means visible.
        /// </summary>
        public bool Visble()
        {
            if (WebView != null)
            {
                if (WebView.Visible != null)
                {
                    if (WebView.Visible == "0")
                        return false;
                    else
                        return true;
                }
                else
                    return true;
            }
            return true;
        }

        /// <summary>
        /// E.g. "255, 8, 0" gives "ff0800": each channel must parse and lie within 0 to 255, and
        /// single hex digits get a leading zero. A wrong part count, a parse failure or a channel
        /// out of range gives null.
        /// </summary>
        public String GetRGBColor(String rgb)
        {
            String result = null;
            if (rgb == null)
                return null;

            rgb = rgb.Replace(" ", "");
            String[] numbers = rgb.Split(new String[] { "," }, StringSplitOptions.None);

            if (numbers.Length == 3)
            {
                try
                {
                    int r = int.Parse(numbers[0]);
                    int g = int.Parse(numbers[1]);
                    int b = int.Parse(numbers[2]);
                    if ((r < 0) || (r > 255) || (g < 0) || (g > 255) || (b < 0) || (b > 255))
                    {
                        return null;
                    }
                    String r1 = r.ToString("X");
                    String g1 = g.ToString("X");
                    String b1 = b.ToString("X");
                    if (r1.Length == 1)
                        r1 = "0" + r1;
                    if (g1.Length == 1)
                        g1 = "0" + g1;
                    if (b1.Length == 1)
                        b1 = "0" + b1;
                    result = r1 + g1 + b1;
                    result = result.ToLower();
                }
                catch
                {
                }
            }
            return result;
        }

        public String GetControlDescription()
        {
            // Starts with a line break so the description sits on its own line when appended to an
            // error message.
            return "\r\nСontrol: " + GetTypeName() + ":" + Id + ". ";
        }

        public static String GetRCControlDescription(RCControl control)
        {
            if (control != null)
                return control.GetControlDescription();
            return null;
        }

        /// <summary>
        /// Only checks that width and height parse as integers; negative values pass here.
        /// </summary>
        public ValidationResult CheckSize()
        {
            try
            {
                int.Parse(this.GetWidth());
                int.Parse(this.GetHeight());
                return ValidationResult.GetSuccefullResult();
            }
            catch
            {
                return new ValidationResult(false, "Wrong Size value. " + GetControlDescription());
            }
        }

        /// <summary>
        /// Position must parse, but size goes through GetIntHeight and GetIntWidth, so an
        /// unparsable size counts as 0 and passes; only a negative size fails.
        /// </summary>
        public ValidationResult CheckSizeAndPosition()
        {
            try
            {
                int.Parse(this.GetLeft());
                int.Parse(this.GetTop());

                if ((this.GetIntHeight() < 0) || (this.GetIntWidth() < 0))
                    return new ValidationResult(false, "Size of control should greater than zero. " + GetControlDescription());
                return ValidationResult.GetSuccefullResult();
            }
            catch
            {
                return new ValidationResult(false, "Wrong Position value. " + GetControlDescription());
            }
        }
    }
}
