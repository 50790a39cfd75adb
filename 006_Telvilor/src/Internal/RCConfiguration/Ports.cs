/*
 * Holds the list of device ports read from XML, where each Port element becomes one DevicePort
 * entry.
 */
using System.Collections.Generic;
using System.Xml.Serialization;
using Telvilor.Internal.RCConfiguration;

namespace Telvilor.Internal.RCConfiguration
{
    public class Ports
	{

        #region Members

        public Ports()
		{
			DevicePorts = new List<DevicePort>();
		}
		
		[XmlElement("Port")]
		public List<DevicePort> DevicePorts;

		#endregion

	}
}
