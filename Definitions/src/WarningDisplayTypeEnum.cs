namespace Definitions
{
	#region WarningDisplayTypeEnum...

	/// <summary>
	/// string value of warning display type
	/// </summary>
	public enum WarningDisplayTypeEnum
	{
		/// <summary>
		/// Each field's StringValue is a style class name used when the warning is shown.
		/// </summary>
		[StringValue("errorBox")]
		ErrorMessage,
		[StringValue("successBox")]
		SuccessMessage,
		[StringValue("infoBox")]
		InformationMessage,
		[StringValue("warningBox")]
		WarningMessage
	}

	#endregion WarningDisplayTypeEnum...
}
