' Describes a file condition: a path, an optional credential, and either an existence check or a
' check against Content. MatchType uses the shared ConditionClass.MatchT values.
Namespace Definitions
<Serializable()> Public Class ConditionFileClass
	Private strFilePath As String
	''' <summary>
	''' Credential starts as an empty string, while FilePath and Content start as Nothing.
	''' </summary>
	Private strCredential As String = ""
	Private strContent As String

	Enum FileCheckT
		FileExist = 0
		FileContent = 1
	End Enum

	Public CheckType As FileCheckT = FileCheckT.FileExist
	Public MatchType As ConditionClass.MatchT = ConditionClass.MatchT.MatchTrue

	Public Property FilePath() As String
		Get
			FilePath = strFilePath
		End Get
		Set(ByVal Value As String)
			strFilePath = Value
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

	Public Property Content() As String
		Get
			Content = strContent
		End Get
		Set(ByVal Value As String)
			strContent = Value
		End Set
	End Property
End Class
End Namespace
