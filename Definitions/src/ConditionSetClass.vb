' Groups conditions under one set ID and assigns an action to each set-level outcome: all, any,
' none or error. CloneType gives the copy its own condition list, and UpdateIds re-keys the
' conditions to point at this set.
Namespace Definitions
<Serializable()> Public Class ConditionSetClass

	''' <summary>
	''' Each new instance gets a fresh GUID string, which the Id property can replace.
	''' </summary>
	Private strId As String = System.Guid.NewGuid.ToString      ' Unique Condition-ID
	Private strDescription As String                                            ' Description

	Private bolExtendedLogging As Boolean = False

	Public Conditions As ConditionList = New ConditionList

	Public ActionMatchAll As New Definitions.ConditionActionClass
	Public ActionMatchAny As New Definitions.ConditionActionClass
	Public ActionMatchNone As New Definitions.ConditionActionClass
	Public ActionMatchError As New Definitions.ConditionActionClass

	Public Property Id() As String
		Get
			Id = strId
		End Get
		Set(ByVal Value As String)
			strId = Value
		End Set
	End Property

	Public Property Description() As String
		Get
			Description = strDescription
		End Get
		Set(ByVal Value As String)
			strDescription = Value
		End Set
	End Property


	Public Property ExtendedLogging() As Boolean
		Get
			ExtendedLogging = bolExtendedLogging
		End Get
		Set(ByVal Value As Boolean)
			bolExtendedLogging = Value
		End Set
	End Property

	''' <summary>
	''' All and Any default to continuing, while None and Error default to exiting.
	''' </summary>
	Sub New()
		With ActionMatchAll
			.ActionType = Definitions.ConditionActionClass.ActionT.ActionContinue
		End With

		With ActionMatchAny
			.ActionType = Definitions.ConditionActionClass.ActionT.ActionContinue
		End With

		With ActionMatchNone
			.ActionType = Definitions.ConditionActionClass.ActionT.ActionExit
		End With

		With ActionMatchError
			.ActionType = Definitions.ConditionActionClass.ActionT.ActionExit
		End With
	End Sub

	''' <summary>
	''' Clones this ConditionSet to a new instance
	''' </summary>
	Public Function CloneType() As ConditionSetClass
		Dim NewCSC As ConditionSetClass

		' MemberwiseClone copies fields shallowly, so the clone and the original share the four
		' action objects. Only Conditions is replaced with a cloned list.
		NewCSC = MemberwiseClone()
		NewCSC.Conditions = Conditions.CloneType

		Return NewCSC
	End Function

	''' <summary>
	''' Gives each condition a new GUID and sets its SetId to this set's current Id, so assign Id
	''' before calling this.
	''' </summary>
	Public Sub UpdateIds()
		For Each tc As Definitions.ConditionClass In Conditions
			tc.Id = System.Guid.NewGuid.ToString
			tc.SetId = Me.Id
		Next
	End Sub

End Class
End Namespace
