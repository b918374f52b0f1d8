Imports System.IO
Imports Babel
Imports Xunit

''' <summary>
''' Jobs 15 to 19 of the translation component, on a small project written to a temporary
''' StartupPath: English (Id 1, the default), Svenska (Id 2) and a right-to-left language (Id 3).
''' English and Svenska are stored in code page 28591, as the project file declares.
''' </summary>
Public Class BabelTests

    ''' <summary>
    ''' xUnit builds a new BabelTests for each test, so every test gets its own Functions instance,
    ''' StartupPath and freshly loaded project.
    ''' </summary>
    Private ReadOnly f As New Functions

    Public Sub New()
        f.StartupPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Dim dir As String = Path.Combine(f.StartupPath, "lang")
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "project.xml"),
            "<Project><Name>Demo</Name><DefaultLanguageId>1</DefaultLanguageId>" &
            "<AvailLang Id=""1"" LongName=""English"" CodePage=""28591"" LeftToRight=""true""><FileName>en.xml</FileName></AvailLang>" &
            "<AvailLang Id=""2"" LongName=""Svenska"" CodePage=""28591"" LeftToRight=""true""><FileName>sv.xml</FileName></AvailLang>" &
            "<AvailLang Id=""3"" LongName=""Rtl"" CodePage=""65001"" LeftToRight=""false""><FileName>rtl.xml</FileName></AvailLang></Project>")
        ' Only English has bye, settings and cafe, and only Svenska has close, so a test can tell
        ' which language supplied a word.
        WriteLanguage(dir, "en.xml", 1, 28591, True, "hello", "Hello", "bye", "Goodbye", "settings", "Settings", "cafe", "Café")
        WriteLanguage(dir, "sv.xml", 2, 28591, True, "hello", "Hej", "close", "Stäng")
        WriteLanguage(dir, "rtl.xml", 3, 65001, False, "hello", "Marhaba")
        f.LoadProject("project.xml")
    End Sub

    ''' <summary>
    ''' tagsAndWords alternates tag and word, so it needs an even length; the file is saved in the
    ''' given code page so its bytes match the CodePage attribute.
    ''' </summary>
    Private Shared Sub WriteLanguage(ByVal dir As String, ByVal name As String, ByVal id As Integer, ByVal codePage As Integer, ByVal leftToRight As Boolean, ByVal ParamArray tagsAndWords() As String)
        Dim xml As String = "<Language Id=""" & id & """ CodePage=""" & codePage & """ LeftToRight=""" & leftToRight.ToString().ToLower() & """>"
        For i As Integer = 0 To tagsAndWords.Length - 1 Step 2
            xml &= "<Words Tag=""" & tagsAndWords(i) & """><a>" & tagsAndWords(i + 1) & "</a></Words>"
        Next
        File.WriteAllText(Path.Combine(dir, name), xml & "</Language>", System.Text.Encoding.GetEncoding(codePage))
    End Sub

    <Fact()> Public Sub LoadProjectReadsLanguagesAndDefault()
        Dim p As Project = f.LoadProject("project.xml")
        Assert.Equal("Demo", p.Name)
        Assert.Equal(1L, p.DefaultLanguageId)
        Assert.Equal(3, p.AvailLang.Count)
        ' AvailLang is read back in file order and indexed from zero, so index 1 is the Svenska
        ' entry.
        Assert.Equal("sv.xml", DirectCast(p.AvailLang(1), Lang).FileName)
    End Sub

    <Fact()> Public Sub GetWordFallsBackToDefaultThenTagAndShortens()
        f.LoadLanguages(2)
        Assert.Equal("Hej", f.GetWord("hello"))
        ' Svenska has no bye, so the default language, English, supplies Goodbye.
        Assert.Equal("Goodbye", f.GetWord("bye"))
        Assert.Equal("Stäng", f.GetWord("close"))
        Assert.Equal("Café", f.GetWord("cafe"))
        ' A tag found in neither language comes back as the tag itself.
        Assert.Equal("unknown", f.GetWord("unknown"))
        ' With a length of 3, a longer word keeps its first three characters plus two dots:
        ' Settings gives Set.., while Hej fits and stays whole.
        Assert.Equal("Set..", f.GetWord("settings", 3))
        Assert.Equal("Hej", f.GetWord("hello", 3))
    End Sub

    <Fact()> Public Sub RightToLeftWordsAreShortenedFromTheOtherSide()
        f.LoadLanguages(3)
        ' With a right-to-left language loaded, the last three characters are kept and the dots go
        ' first: Marhaba gives ..aba, and Settings from English gives ..ngs.
        Assert.Equal("..aba", f.GetWord("hello", 3))
        Assert.Equal("..ngs", f.GetWord("settings", 3))
    End Sub

    <Fact()> Public Sub ReloadRebuildsOnlyTheChosenLanguage()
        f.LoadLanguages(2)
        ' After Reload(3), hello comes from the right-to-left language, while English still
        ' supplies bye as the fallback.
        f.Reload(3)
        Assert.Equal("Marhaba", f.GetWord("hello"))
        Assert.Equal("Goodbye", f.GetWord("bye"))
    End Sub

    <Fact()> Public Sub LanguagesAreFoundByIdAndName()
        Assert.Equal("Svenska", f.GetLang(2).LongName)
        Assert.Null(f.GetLang(99))
        Assert.Equal(2, f.GetLangId("Svenska"))
        ' The long name is matched case-sensitively; an unknown name gives 0.
        Assert.Equal(0, f.GetLangId("svenska"))
        Dim p As New Project
        Dim l As New Language With {.LongName = "Deutsch"}
        p.Languages.Add(l)
        Assert.Same(l, p.GetLanguage("Deutsch"))
        Assert.Null(p.GetLanguage("English"))
    End Sub

    <Fact()> Public Sub ConvertWordGivesOneCharacterPerEncodedByte()
        ' é is the UTF-8 bytes C3 A9, and each byte becomes one character; in code page 28591 it
        ' is the single byte E9.
        Assert.Equal(ChrW(&HC3) & ChrW(&HA9), f.ConvertWord("é", System.Text.Encoding.UTF8))
        Assert.Equal(ChrW(&HE9), f.ConvertWord("é", System.Text.Encoding.GetEncoding(28591)))
    End Sub

End Class
