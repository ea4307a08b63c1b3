using System;

namespace LANNEVEL
{
	/// <summary>
	/// Summary description for AddValue.
	/// </summary>
	public class AddValue
	{
		
		private string m_Display;
		private Int16 m_Value;

		public AddValue(string Display, Int16 Value)
		{
			m_Display = Display;
			m_Value   = Value;
		}

		public string Display
		{
			get {return m_Display;}
		}

		public long Value
		{
			get {return m_Value;}
		}

	}
}
