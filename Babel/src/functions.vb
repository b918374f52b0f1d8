' Loads a translation project and its language files from XML under StartupPath\lang, and serves
' translated strings by tag. LoadProject deserializes a Project whose AvailLang entries give each
' language's id, file name and code page. LoadLanguages then reads the requested language as
' primary and the project's default language as secondary, and LoadHashTables moves their words
' into two tag-keyed hashtables. GetWord looks in the primary table first, then the secondary one,
' and returns the tag itself when neither has it. StartupPath must be set and LoadProject called
' before LoadLanguages, GetLang, GetLangId or Reload.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Public Class Functions
    Inherits System.ComponentModel.Component

    Private prjActiveProject As New Project()
    Private Property ActiveProject() As Project
        Get
            Return prjActiveProject
        End Get
        Set(ByVal Value As Project)
            prjActiveProject = Value
        End Set
    End Property
    Private lgPrimaryLanguage As New Language()
    Private Property PrimaryLanguage() As Language
        Get
            Return lgPrimaryLanguage
        End Get
        Set(ByVal Value As Language)
            lgPrimaryLanguage = Value
        End Set
    End Property
    Private lgSecondaryLanguage As New Language
    Private Property SecondaryLanguage() As Language
        Get
            Return lgSecondaryLanguage
        End Get
        Set(ByVal Value As Language)
            lgSecondaryLanguage = Value
        End Set
    End Property
    Private PrimaryLangHash As New System.Collections.Hashtable
    Private SecondaryLangHash As New System.Collections.Hashtable
    ''' <summary>
    ''' Shared by every load and conversion method; each call overwrites it with the encoding of the
    ''' language it is reading.
    ''' </summary>
    Private encoding As System.Text.Encoding
    Private utf8encoding As System.Text.Encoding = System.Text.Encoding.UTF8
    ''' <summary>
    ''' Base folder for all file reads; files are opened as StartupPath + "\lang\" + file name.
    ''' </summary>
    Public StartupPath As String
    ''' <summary>
    ''' Replaces ActiveProject with the deserialized file, so later language lookups use this
    ''' project's AvailLang. The reader is closed even if deserialization throws.
    ''' </summary>
    Public Function LoadProject(ByVal strFileName As String) As Project
        Dim str As New StreamReader(StartupPath + "\lang\" + strFileName)
        Dim x As XmlSerializer = New XmlSerializer(ActiveProject.GetType)
        Try
            ActiveProject = DirectCast(x.Deserialize(str), Project)
        Finally
            str.Close()
        End Try
        Return ActiveProject
    End Function
    ''' <summary>
    ''' If intPrimaryLanguageId equals the project's DefaultLanguageId, the same file is read into
    ''' both primary and secondary. If no entry matches, PrimaryLanguage keeps its current word list
    ''' and lookups fall through to the secondary table.
    ''' </summary>
    Public Sub LoadLanguages(ByVal intPrimaryLanguageId As Int32)
        Dim intX As Int32
        Dim lng As Lang
        For intX = 0 To ActiveProject.AvailLang.Count - 1
            lng = DirectCast(ActiveProject.AvailLang.Item(intX), Lang)
            If lng.Id = intPrimaryLanguageId Then
                LoadPrimaryLanguageXML(lng)
            End If
            If lng.Id = ActiveProject.DefaultLanguageId Then
                LoadSecondaryLanguageXML(lng)
            End If
        Next
        ' Runs once, after both loads, so each table is filled from whichever files the loop
        ' found.
        LoadHashTables()
    End Sub
    Private Sub LoadPrimaryLanguageXML(ByVal l As Lang)
        ' Id 9999 is read as UTF-16 whatever its CodePage says; every other id uses its code page.
        If l.Id = 9999 Then
            encoding = System.Text.Encoding.Unicode
        Else
            encoding = System.Text.Encoding.GetEncoding(l.CodePage)
        End If
        ' The old object is emptied before the read, so if deserialization fails it has no words
        ' left. Errors below are only shown in message boxes, not rethrown.
        PrimaryLanguage.Words.Clear()
        Dim str2 As New StreamReader(StartupPath + "\lang\" + l.FileName, encoding)
        Dim x As XmlSerializer = New XmlSerializer(PrimaryLanguage.GetType)
        Try
            PrimaryLanguage = DirectCast(x.Deserialize(str2), Language)
        Catch ex As XmlException
            MsgBox(ex.ToString)
        Catch ex As System.InvalidOperationException
            MsgBox(ex.InnerException.ToString)
            MsgBox(ex.InnerException.StackTrace.ToString)
        Catch e As Exception
            MsgBox(e.ToString)
        End Try

        str2.Close()
    End Sub
    ''' <summary>
    ''' Rewrites every word's text in place using the language's code page, via ConvertWord.
    ''' </summary>
    Private Sub ConvertLanguage(ByVal l As Language)
        Dim w As Word
        encoding = System.Text.Encoding.GetEncoding(l.CodePage)
        For Each w In l.Words
            w.a = ConvertWord(w.a, encoding)
        Next
    End Sub
    ''' <summary>
    ''' Re-encodes the UTF-8 bytes of strWord into enc, then turns each resulting byte into one
    ''' character. Example: "é" is C3 A9 in UTF-8; with code page 1252 it becomes the single byte
    ''' E9, returned as ChrW(&amp;HE9). Multi-byte target encodings yield one character per byte.
    ''' </summary>
    Public Function ConvertWord(ByVal strWord As String, ByVal enc As System.Text.Encoding) As String
        Dim bt As Byte
        Dim b() As Byte = utf8encoding.Convert(utf8encoding, enc, utf8encoding.GetBytes(strWord))
        Dim strReturn As String = String.Empty
        For Each bt In b
            strReturn += ChrW(bt)
        Next
        Return strReturn
    End Function
    ''' <summary>
    ''' This has no Catch, unlike the primary load, so a bad default-language file throws to the
    ''' caller of LoadLanguages.
    ''' </summary>
    Private Sub LoadSecondaryLanguageXML(ByVal l As Lang)
        ' Same encoding choice as the primary load, including the 9999 rule.
        If l.Id = 9999 Then
            encoding = System.Text.Encoding.Unicode
        Else
            encoding = System.Text.Encoding.GetEncoding(l.CodePage)
        End If
        SecondaryLanguage.Words.Clear()
        Dim str2 As New StreamReader(StartupPath + "\lang\" + l.FileName, encoding)
        Dim x As XmlSerializer = New XmlSerializer(PrimaryLanguage.GetType)
        Try
            SecondaryLanguage = DirectCast(x.Deserialize(str2), Language)
        Finally
            str2.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Re-reads only the primary language and rebuilds its table; the secondary table is left as it
    ''' is. intDefaultLanguageId must be an Id present in AvailLang, since GetLang returns Nothing
    ''' otherwise.
    ''' </summary>
    Public Sub Reload(ByVal intDefaultLanguageId As Integer)
        Dim intX As Int32
        Dim w As Word

        LoadPrimaryLanguageXML(GetLang(intDefaultLanguageId))
        ' Clearing first lets Reload run repeatedly; Add would throw on a tag that is already a
        ' key.
        PrimaryLangHash.Clear()
        For intX = 0 To PrimaryLanguage.Words.Count - 1
            w = DirectCast(PrimaryLanguage.Words.Item(intX), Word)
            ' A tag repeated within the file throws ArgumentException here, and nothing in this
            ' method catches it.
            PrimaryLangHash.Add(w.Tag, w)
        Next

    End Sub

    ''' <summary>
    ''' Returns the first AvailLang entry with this id, or Nothing.
    ''' </summary>
    Public Function GetLang(ByVal intLangId As Int32) As Lang
        Dim lng As Lang
        For Each lng In ActiveProject.AvailLang
            If lng.Id = intLangId Then
                Return lng
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Copies words into the tag tables and then empties the Words lists, so afterwards the Word
    ''' objects are reached only through the hashtables. The tables are not cleared first, so a tag
    ''' already present stops the copy at that point and the error is shown in a message box.
    ''' </summary>
    Private Sub LoadHashTables()
        Dim intX As Int32
        Dim w As Word
        Try
            For intX = 0 To PrimaryLanguage.Words.Count - 1
                w = DirectCast(PrimaryLanguage.Words.Item(intX), Word)

                PrimaryLangHash.Add(w.Tag, w)
            Next
            PrimaryLanguage.Words.Clear()

            For intX = 0 To SecondaryLanguage.Words.Count - 1
                w = DirectCast(SecondaryLanguage.Words.Item(intX), Word)
                SecondaryLangHash.Add(w.Tag, w)
            Next
            SecondaryLanguage.Words.Clear()
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The default length 65535 means "no limit"; any other value truncates longer text and adds
    ''' "..".
    ''' </summary>
    Public Function GetWord(ByVal Tag As String, Optional ByVal length As Integer = 65535) As String
        Dim bolPrimary = True
        Dim w As Word
        ' Hashtable's indexer returns Nothing for a missing key, which drives the fallback.
        w = PrimaryLangHash(Tag)
        If w Is Nothing Then
            w = SecondaryLangHash(Tag)
            bolPrimary = False
        End If
        If w Is Nothing Then
            Return Tag
        Else
            ' Example: text "Settings", length 4 gives "Sett.." when left-to-right, otherwise
            ' "..ings" (the last four characters). The direction always comes from
            ' PrimaryLanguage, even for a word found in the secondary table.
            If length <> 65535 And w.a.Length > length Then
                If w.a.Length > length Then
                    If bolPrimary Then
                        If PrimaryLanguage.LeftToRight Then
                            Return w.a.Substring(0, length) + ".."
                        Else
                            Return ".." + w.a.Substring(w.a.Length - length, length)
                        End If
                    Else
                        If PrimaryLanguage.LeftToRight Then
                            Return w.a.Substring(0, length) + ".."
                        Else
                            Return ".." + w.a.Substring(w.a.Length - length, length)
                        End If
                    End If
                Else
                    If bolPrimary Then
                        Return w.a
                    Else
                        Return w.a
                    End If
                End If
            Else
                If bolPrimary Then
                    Return w.a
                Else
                    Return w.a
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Matches on LongName; when nothing matches, the function ends without Return and VB gives the
    ''' Int32 default, 0.
    ''' </summary>
    Public Function GetLangId(ByVal strLongname As String) As Int32
        Dim intX As Int32
        Dim lng As Lang
        For intX = 0 To ActiveProject.AvailLang.Count - 1
            lng = DirectCast(ActiveProject.AvailLang.Item(intX), Lang)
            If lng.LongName = strLongname Then
                Return lng.Id
            End If
        Next
    End Function

End Class
''' <summary>
''' Root of the project file. Fields marked XmlIgnore are neither read nor written by XmlSerializer.
''' </summary>
<Serializable()> Public Class Project
    ''' <summary>
    ''' Filled only in code, never by LoadProject; GetLanguage searches this list.
    ''' </summary>
    <XmlIgnore()> Public Languages As New System.Collections.ArrayList
    Private lngId As Long
    <XmlIgnore()> Public Property Id() As Long
        Get
            Return lngId
        End Get
        Set(ByVal Value As Long)
            lngId = Value
        End Set
    End Property
    Private strName As String
    Public Property Name() As String
        Get
            Return strName
        End Get
        Set(ByVal Value As String)
            strName = Value
        End Set
    End Property
    Private strFileName As String
    Public Property FileName() As String
        Get
            Return strFileName
        End Get
        Set(ByVal Value As String)
            strFileName = Value
        End Set
    End Property
    Private lngDefaultLanguageId As Long
    Public Property DefaultLanguageId() As Long
        Get
            Return lngDefaultLanguageId
        End Get
        Set(ByVal Value As Long)
            lngDefaultLanguageId = Value
        End Set
    End Property
    Private strAuthor As String
    Public Property Author() As String
        Get
            Return strAuthor
        End Get
        Set(ByVal Value As String)
            strAuthor = Value
        End Set
    End Property
    Private strCompany As String
    Public Property Company() As String
        Get
            Return strCompany
        End Get
        Set(ByVal Value As String)
            strCompany = Value
        End Set
    End Property
    Private strCreated As String
    Public Property DateCreated() As String
        Get
            Return strCreated
        End Get
        Set(ByVal Value As String)
            strCreated = Value
        End Set
    End Property
    Private langDefaultLang As Lang

    ''' <summary>
    ''' Serialized as repeated Lang elements directly under the project element, with no wrapper
    ''' element.
    ''' </summary>
    <XmlElement(GetType(Lang))> Public AvailLang As New System.Collections.ArrayList
    <XmlElement(GetType(Translator))> Public Translators As New System.Collections.ArrayList
    ''' <summary>
    ''' Returns the first Language in Languages with this long name, or Nothing.
    ''' </summary>
    Public Function GetLanguage(ByVal strLongName As String) As Language
        Dim intX As Int32
        Dim lng As Language
        For intX = 0 To Languages.Count - 1
            lng = DirectCast(Languages.Item(intX), Language)
            If lng.LongName = strLongName Then
                Return lng
            End If
        Next
        Return Nothing
    End Function
End Class
''' <summary>
''' Describes one available language: Id, LongName, CodePage and LeftToRight are XML attributes, and
''' FileName is a child element.
''' </summary>
<Serializable()> Public Class Lang
    Private intId As Int32
    <XmlAttribute()> Public Property Id() As Int32
        Get
            Return intId
        End Get
        Set(ByVal Value As Int32)
            intId = Value
        End Set
    End Property
    Private strLongName As String
    <XmlAttribute()> Public Property LongName() As String
        Get
            Return strLongName
        End Get
        Set(ByVal Value As String)
            strLongName = Value
        End Set
    End Property
    Private strFileName As String
    ''' <summary>
    ''' File name relative to StartupPath\lang, used by both language loaders.
    ''' </summary>
    Public Property FileName() As String
        Get
            Return strFileName
        End Get
        Set(ByVal Value As String)
            strFileName = Value
        End Set
    End Property
    Private intCodePage As Int32
    <XmlAttribute()> Public Property CodePage() As Int32
        Get
            Return intCodePage
        End Get
        Set(ByVal Value As Int32)
            intCodePage = Value
        End Set
    End Property

    Private bolLeftToRight As Boolean
    <XmlAttribute()> Public Property LeftToRight() As Boolean
        Get
            Return bolLeftToRight
        End Get
        Set(ByVal Value As Boolean)
            bolLeftToRight = Value
        End Set
    End Property
End Class
''' <summary>
''' Root of a language file: the Lang attributes plus authoring data and the Words list.
''' </summary>
<Serializable()> Public Class Language
    Inherits Lang
    Private dteCreated As DateTime
    <XmlAttribute()> Public Property Company() As String
        Get
            Return strCompany
        End Get
        Set(ByVal Value As String)
            strCompany = Value
        End Set
    End Property
    Private strCompany As String
    <XmlAttribute()> Public Property Author() As String
        Get
            Return strAuthor
        End Get
        Set(ByVal Value As String)
            strAuthor = Value
        End Set
    End Property
    Private strAuthor As String
    <XmlAttribute()> Public Property DateCreated() As DateTime
        Get
            Return dteCreated
        End Get
        Set(ByVal Value As DateTime)
            dteCreated = Value
        End Set
    End Property
    Private intWordCount As Int32
    <XmlAttribute()> Public Property WordCount() As Int32
        Get
            Return intWordCount
        End Get
        Set(ByVal Value As Int32)
            intWordCount = Value
        End Set
    End Property
    ''' <summary>
    ''' Each Word is a repeated Word element directly inside the language element.
    ''' </summary>
    <XmlElement(GetType(Word))> Public Words As New System.Collections.ArrayList

End Class
''' <summary>
''' Plain data type; with no XmlAttribute marks its properties are serialized as child elements.
''' </summary>
Public Class Translator
    Private strName As String
    Public Property Name() As String
        Get
            Return strName
        End Get
        Set(ByVal Value As String)
            strName = Value
        End Set
    End Property
    Private lngLangId As Int64
    Public Property LangId() As Int64
        Get
            Return lngLangId
        End Get
        Set(ByVal Value As Int64)
            lngLangId = Value
        End Set
    End Property
    Private strLangLongName As String
    Public Property LangLongName() As String
        Get
            Return strLangLongName
        End Get
        Set(ByVal Value As String)
            strLangLongName = Value
        End Set
    End Property

End Class

''' <summary>
''' One translation entry: Tag is the lookup key used by GetWord, and the text is in property a.
''' </summary>
<Serializable()> Public Class Word
    Private strTag As String
    <XmlAttribute()> Public Property Tag() As String
        Get
            Return strTag
        End Get
        Set(ByVal Value As String)
            strTag = Value
        End Set
    End Property
    Private strWord As String
    ''' <summary>
    ''' Translated text returned by GetWord. It is serialized as a child element named a, since it
    ''' has no XmlAttribute mark.
    ''' </summary>
    Public Property a() As String
        Get
            Return strWord
        End Get
        Set(ByVal Value As String)
            strWord = Value
        End Set
    End Property

End Class
