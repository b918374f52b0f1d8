' Describes a folder condition with a path and a credential. FolderExist is the only kind of
' check, and MatchType defaults to MatchTrue, as in the file condition.
Namespace Definitions
<Serializable()> Public Class ConditionFolderClass
	Private strFolderPath As String
	''' <summary>
	''' Unlike ConditionFileClass, this field has no initial value, so Credential is Nothing until
	''' it is set.
	''' </summary>
	Private strCredential As String

	Enum FolderCheckT
		FolderExist = 0
	End Enum

	Public CheckType As FolderCheckT = FolderCheckT.FolderExist
	Public MatchType As ConditionClass.MatchT = ConditionClass.MatchT.MatchTrue

	Public Property FolderPath() As String
		Get
			FolderPath = strFolderPath
		End Get
		Set(ByVal Value As String)
			strFolderPath = Value
		End Set
	End Property

	Public Property Credential() As String
		Get
			Credential = strCredential
		End Get
		Set(ByVal Value As String)
			strCredential = Value
		End Set
	End Property
End Class
End Namespace
