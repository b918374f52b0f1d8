' Serializable settings for archive operations. An ArchiveClass holds one archive path, an
' optional credential string, overwrite and subfolder flags, and a list of ArchiveItemClass
' entries. Each entry names a file or folder mask with an Order and its own compression level.
' Neither class reads or acts on these values; they only store them and, for items, copy them.
Namespace Definitions
    <Serializable()> Public Class ArchiveClass
        Enum TaskMethodT
            Compress
            Decompress
        End Enum
        Private strPath As String
        ''' <summary>
        ''' An empty string rather than Nothing when no credential is given.
        ''' </summary>
        Private strCredential As String = String.Empty
        ''' <summary>
        ''' IncludeSubfolders and OverwriteIfExisting both default to True, while OverwriteIfNewer
        ''' defaults to False.
        ''' </summary>
        Private bolIncludeSubfolders As Boolean = True
        Private bolOverwriteIfExisting As Boolean = True
        Private bolOverwriteIfNewer As Boolean
        ''' <summary>
        ''' Each ArchiveClass starts with its own empty item list.
        ''' </summary>
        Public Archives As New List(Of Definitions.ArchiveItemClass)
        Public Property Credential() As String
            Get
                Return strCredential
            End Get
            Set(ByVal Value As String)
                strCredential = Value
            End Set
        End Property
        Public Property Path() As String
            Get
                Return strPath
            End Get
            Set(ByVal Value As String)
                strPath = Value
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
    End Class
    <Serializable()> Public Class ArchiveItemClass
        Enum CompressionLevelT
            High
            Normal
            Low
            None
        End Enum
        Enum ItemT
            File
            Folder
        End Enum
        ''' <summary>
        ''' Unlike tasks and copy items, no id is generated here, so Id stays Nothing until
        ''' assigned, and Order starts at 0.
        ''' </summary>
        Private strId As String
        Private intOrder As Integer
        Private strFileMask As String
        ''' <summary>
        ''' New items use Normal compression and are marked as folders.
        ''' </summary>
        Public CompressionLevel As CompressionLevelT = CompressionLevelT.Normal
        Public ItemType As ItemT = ItemT.Folder
        Public Property Id() As String
            Get
                Return strId
            End Get
            Set(ByVal Value As String)
                strId = Value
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
        Public Property FileMask() As String
            Get
                Return strFileMask
            End Get
            Set(ByVal Value As String)
                strFileMask = Value
            End Set
        End Property
        Public Function CloneType() As ArchiveItemClass
            ' Every field is a string, an integer or an enum, so the memberwise copy shares
            ' nothing with the original that could change under it.
            Return MemberwiseClone()
        End Function
    End Class
End Namespace
