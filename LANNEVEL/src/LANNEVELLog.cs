using System;
using System.Diagnostics;

namespace LANNEVEL
{
	/// <summary>
	/// Summary description for LANNEVELLog.
	/// </summary>
	public class LANNEVELLog
	{
		public static void WriteToEventLog(string Entry)
		{
			WriteToEventLog(Entry, "WG_AUTH", "Application", EventLogEntryType.Information);
		}

		public static void WriteToEventLog(string Entry, string AppName)
		{
			WriteToEventLog(Entry, AppName, "Application", EventLogEntryType.Information);
		}

		public static void WriteToEventLog(string Entry, string AppName, string LogName)
		{
			WriteToEventLog(Entry, AppName, LogName, EventLogEntryType.Information);
		}

		public static void WriteToEventLog(string Entry, string AppName, string LogName, EventLogEntryType EventType)
		{
			EventLog objEventLog = new EventLog(LogName);

			try 
			{
				//Register the App as Event Source
				objEventLog.Source = AppName;
				objEventLog.WriteEntry(Entry, EventType);
			}
			catch(Exception) {}
			finally { objEventLog.Dispose(); }
		}
	}
}
