' Holds the title, text, icon and button choice for a Windows Forms message box; each property
' only reads or writes its private backing field, with no checks and no display code.
Imports System.Windows.Forms

Namespace Definitions
Public Class MessageBoxClass
    Private strTitle As String
    Private strMessage As String
    ''' <summary>
    ''' Until set, the icon is MessageBoxIcon.None and the buttons are OK, the zero members of each
    ''' enum.
    ''' </summary>
    Private objIcon As MessageBoxIcon
    Private objButtons As MessageBoxButtons

    Public Property Title() As String
        Get
            Return Me.strTitle
        End Get
        Set(ByVal Value As String)
            Me.strTitle = Value
        End Set
    End Property
    Public Property Message() As String
        Get
            Return Me.strMessage
        End Get
        Set(ByVal Value As String)
            Me.strMessage = Value
        End Set
    End Property
    Public Property Icon() As MessageBoxIcon
        Get
            Return Me.objIcon
        End Get
        Set(ByVal Value As MessageBoxIcon)
            Me.objIcon = Value
        End Set
    End Property
    Public Property Buttons() As MessageBoxButtons
        Get
            Return Me.objButtons
        End Get
        Set(ByVal Value As MessageBoxButtons)
            Me.objButtons = Value
        End Set
    End Property
End Class
End Namespace
