' Settings for a copy-file task. A TaskCopyFileClass holds a list of TaskCopyFileItemClass
' entries, and each entry describes one copy from a source directory to a destination directory.
' Each entry also has a file mask, subfolder and overwrite flags, an option to delete source files
' after copying and an output-logging flag. Every entry carries an Order number and a GUID string
' id that is set at construction. The classes only store these values and copy themselves.
Namespace Definitions
    <Serializable()> Public Class TaskCopyFileClass
        Public FileCopyItems As New List(Of TaskCopyFileItemClass)
        ''' <summary>
        ''' MemberwiseClone copies only the list reference, so the copy and the original share one
        ''' FileCopyItems list and the same item objects. To get independent items, build a new list
        ''' from each item's CloneType.
        ''' </summary>
        Public Function CloneType() As TaskCopyFileClass
            Return MemberwiseClone()
        End Function
    End Class
    <Serializable()> Public Class TaskCopyFileItemClass
        ''' <summary>
        ''' Each new item gets its own GUID string, but CloneType keeps it, so a cloned item carries
        ''' the same CopyFileId as its source.
        ''' </summary>
        Private strCopyFileId As String = System.Guid.NewGuid.ToString
        ''' <summary>
        ''' An empty string rather than Nothing when no credential is used.
        ''' </summary>
        Private strNetworkCredential As String = ""
        ''' <summary>
        ''' Starts at 0; unlike TaskClass, no default of 1 is set.
        ''' </summary>
        Private intOrder As Integer
        Private strSourceDirectory As String
        Private strDestinationDirectory As String
        ''' <summary>
        ''' New items use the wildcard mask *.* until another mask is set.
        ''' </summary>
        Private strFileMask As String = "*.*"
        ''' <summary>
        ''' IncludeSubfolders and OverwriteIfExisting default to True, while OverwriteIfNewer,
        ''' DeleteSourceFileAfterCopy and LogToOutput start as False.
        ''' </summary>
        Private bolIncludeSubfolders As Boolean = True
        Private bolOverwriteIfExisting As Boolean = True
        Private bolOverwriteIfNewer As Boolean
        Private bolDeleteSourceFileAfterCopy As Boolean
        Private bolLogToOutput As Boolean = False

        Public Property CopyFileId() As String
            Get
                Return strCopyFileId
            End Get
            Set(ByVal Value As String)
                strCopyFileId = Value
            End Set
        End Property
        Public Property NetworkCredential() As String
            Get
                Return strNetworkCredential
            End Get
            Set(ByVal Value As String)
                strNetworkCredential = Value
            End Set
        End Property
        Public Property Order() As Integer
            Get
                Return intOrder
            End Get
            Set(ByVal Value As Integer)
                intOrder = Value
            End Set
        End Property
        Public Property SourceDirectory() As String
            Get
                Return strSourceDirectory
            End Get
            Set(ByVal Value As String)
                strSourceDirectory = Value
            End Set
        End Property
        Public Property DestinationDirectory() As String
            Get
                Return strDestinationDirectory
            End Get
            Set(ByVal Value As String)
                strDestinationDirectory = Value
            End Set
        End Property
        Public Property FileMask() As String
            Get
                Return strFileMask
            End Get
            Set(ByVal Value As String)
                strFileMask = Value
            End Set
        End Property
        Public Property IncludeSubfolders() As Boolean
            Get
                Return bolIncludeSubfolders
            End Get
            Set(ByVal Value As Boolean)
                bolIncludeSubfolders = Value
            End Set
        End Property
        Public Property OverwriteIfExisting() As Boolean
            Get
                Return bolOverwriteIfExisting
            End Get
            Set(ByVal Value As Boolean)
                bolOverwriteIfExisting = Value
            End Set
        End Property
        Public Property OverwriteIfNewer() As Boolean
            Get
                Return bolOverwriteIfNewer
            End Get
            Set(ByVal Value As Boolean)
                bolOverwriteIfNewer = Value
            End Set
        End Property
        Public Property DeleteSourceFileAfterCopy() As Boolean
            Get
                Return bolDeleteSourceFileAfterCopy
            End Get
            Set(ByVal Value As Boolean)
                bolDeleteSourceFileAfterCopy = Value
            End Set
        End Property
        Public Property LogToOutput() As Boolean
            Get
                Return bolLogToOutput
            End Get
            Set(ByVal Value As Boolean)
                bolLogToOutput = Value
            End Set
        End Property
        Public Function CloneType() As TaskCopyFileItemClass
            ' All fields are strings, integers or Booleans, so the memberwise copy does not depend
            ' on the original.
            Return MemberwiseClone()
        End Function
    End Class
End Namespace
