/*
 * Attaches one string to a code element, such as an enum member, and StringValue reads it back.
 */
using System;

namespace Definitions
{
	#region StringValueAttribute...

	public class StringValueAttribute : Attribute
	{
		private string _StringValue;
		public string StringValue
		{
			get { return _StringValue; }
			// Protected, so only this class or a subclass can set the value.
			protected set { _StringValue = value; }
		}

		public StringValueAttribute(string value)
		{
			this.StringValue = value;
		}
	}

	#endregion StringValueAttribute...
}
