/*
 * Carries the firebox IP and port strings that BuildConfigFile writes into the config.
 */
namespace CustomActions
{
	public class Structures
	{
		public Structures()
		{
		}

		public struct ConfigInfo
		{
			public string strFireBoxIP;
			public string strFireBoxPort;
		}
	}
}
