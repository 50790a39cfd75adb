/*
 * Reads and writes a device layout as XML through XmlSerializer for DeviceXml. Failures are
 * reported as null from Load and false from Save instead of as exceptions.
 */
using System;
using System.Xml.Serialization;
using System.IO;

namespace Telvilor.Internal.RCConfiguration
{
    public class RCXmlConfiguration
    {
        /// <summary>
        /// Returns null for a null or empty name, a missing file, or any read or deserialization
        /// error. Once the reader has opened, it is closed in the finally block.
        /// </summary>
        public static DeviceXml Load(String fileName)
        {
            XmlSerializer ser = new XmlSerializer(typeof(DeviceXml));
            StreamReader stream = null;
            DeviceXml controls = null;
            if (fileName == null || fileName == "" || !File.Exists(fileName))
            {
                return null;
            }
            try
            {
                stream = new StreamReader(fileName);
                controls = (DeviceXml)ser.Deserialize(stream);
            }
            catch
            {
                controls = null;
            }
            finally
            {
                if (stream != null)
                {
                    stream.Close();
                }
            }
            return controls;
        }

        /// <summary>
        /// StreamWriter creates or overwrites the file. Any error in opening, serializing or
        /// flushing gives false without detail, and the writer is closed whenever it was opened.
        /// </summary>
        public static bool Save(String fileName, DeviceXml controls)
        {
            XmlSerializer ser = new XmlSerializer(typeof(DeviceXml));
            
            StreamWriter stream = null;
            bool retVal = true;
            try
            {
                stream = new StreamWriter(fileName);
                ser.Serialize(stream, controls);
                stream.Flush();
            }
            catch
            {
                retVal = false;
            }
            finally
            {
                if (stream != null)
                {
                    stream.Close();
                }
            }
            return retVal;
        }
    }
}
