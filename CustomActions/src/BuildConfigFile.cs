/*
 * Updates an installed XML config file in place: Build loads IA4WG.exe.config under
 * InstallDirectory and walks the children of the first appSettings element. For entries keyed
 * Firebox_IP or Firebox_Port, it overwrites the second attribute with the matching ConfigInfo
 * string, then saves. Set both properties before calling Build.
 */
using System.Xml;

namespace CustomActions
{
	public class BuildConfigFile
	{
		private string m_InstallDirectory;
		private Structures.ConfigInfo m_Configuration;

		public string InstallDirectory
		{
			get{return m_InstallDirectory;}
			set{m_InstallDirectory = value;}
		}
		public Structures.ConfigInfo ConfigInfo
		{
			get{return m_Configuration;}
			set{m_Configuration = value;}
		}

		public BuildConfigFile()
		{
		}

		public void Build()
		{
			string strPath = "";
			strPath = m_InstallDirectory +@"\IA4WG.exe.config";

			XmlDocument doc = new XmlDocument();
			doc.Load(strPath);
			
			XmlNode nodeConfigData; 
			nodeConfigData = doc.GetElementsByTagName("appSettings")[0].FirstChild;
			while (nodeConfigData != null)
			{
				// The key is the first attribute's value; entries with other keys are left
				// unchanged.
				switch(nodeConfigData.Attributes.Item(0).Value)
				{
					case "Firebox_IP":
						nodeConfigData.Attributes.Item(1).Value = m_Configuration.strFireBoxIP;
						break;
					case "Firebox_Port":
						nodeConfigData.Attributes.Item(1).Value = m_Configuration.strFireBoxPort;
						break;
				}
				nodeConfigData = nodeConfigData.NextSibling;
			}
			doc.Save(strPath);
		}
	}
}
