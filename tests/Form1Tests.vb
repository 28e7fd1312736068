Imports Langauge_Converter

' Each test starts Form1 on its own language tree under the temp folder, as the program starts:
' the tree is the current directory and Show raises Load.
Public Class Form1Tests
    Implements IDisposable

    Private Editor As Form1
    ' Message boxes are modal; this timer ticks inside their loop, answers Yes where asked and
    ' closes every other box, so no test waits on one.
    Private WithEvents BoxCloser As New Timer With {.Interval = 50}
    Private ReadOnly Boxes As New List(Of Form)

    ' Line i of a file is "language/file/i", so every list shows where its lines came from.
    Private Shared Function Lines(ByVal lang As String, ByVal fileName As String) As String()
        Return Enumerable.Range(0, If(fileName = "a.txt", 3, 2)).Select(Function(i) lang & "/" & fileName & "/" & i).ToArray()
    End Function

    ' One folder per language, each with a.txt and b.txt, lines ended with CRLF as on Windows.
    Private Shared Function NewTree(ByVal ParamArray langs() As String) As String
        Dim root = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "Languages")
        For Each lang In langs
            Directory.CreateDirectory(Path.Combine(root, lang))
            For Each fileName In {"a.txt", "b.txt"}
                File.WriteAllText(Path.Combine(root, lang, fileName), String.Join(vbCrLf, Lines(lang, fileName)))
            Next
        Next
        Return root
    End Function

    Private Function Start(ByVal root As String) As Form1
        Environment.CurrentDirectory = root
        Editor = New Form1
        BoxCloser.Start()
        Editor.Show()
        Return Editor
    End Function

    Private Sub CloseBoxes(ByVal sender As Object, ByVal e As EventArgs) Handles BoxCloser.Tick
        For Each box In Application.OpenForms.OfType(Of Form).Where(Function(f) f IsNot Editor).ToList()
            If Not Boxes.Contains(box) Then Boxes.Add(box)
            Dim yes = box.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
            If yes Is Nothing Then box.Close() Else yes.PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        BoxCloser.Dispose()
        Editor?.Dispose()
    End Sub

    Private Shared Function Items(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of String).ToArray()
    End Function

    ' The lists hold the English and translated lines of the chosen file, and the heading names the language.
    Private Shared Sub AssertShowsChosenPair(ByVal f As Form1)
        Assert.Equal(Lines("English", f.langFileCombo.Text), Items(f.EngItemsList))
        Assert.Equal(Lines(f.langCombo.Text, f.langFileCombo.Text), Items(f.LangItemsList))
        Assert.Equal("Edit " & f.langCombo.Text & " Conversion Here:", f.langConvertHeadLabel.Text)
    End Sub

    <Fact>
    Public Sub StartListsEveryLanguageButEnglishAndEveryEnglishFileAndLoadsTheFirstPair()
        Dim f = Start(NewTree("English", "Norwegian", "Portuguese"))
        Assert.Equal({"Norwegian", "Portuguese"}, f.langCombo.Items.Cast(Of String).OrderBy(Function(s) s))
        Assert.Equal({"a.txt", "b.txt"}, f.langFileCombo.Items.Cast(Of String).OrderBy(Function(s) s))
        Assert.Equal(0, f.langCombo.SelectedIndex)
        Assert.Equal(0, f.langFileCombo.SelectedIndex)
        AssertShowsChosenPair(f)
        Assert.Empty(Boxes)
    End Sub

    <Fact>
    Public Sub PickingALineShowsItBesideItsTranslationLimitedToTheLongerLength()
        Dim f = Start(NewTree("English", "Norwegian", "Portuguese"))
        f.EngItemsList.SelectedIndex = 1
        Dim translation = Lines(f.langCombo.Text, f.langFileCombo.Text)(1)
        Assert.Equal(Lines("English", f.langFileCombo.Text)(1), f.engTxt.Text)
        Assert.Equal(translation, f.langTxt.Text)
        ' Both language names are longer than "English", so the translation is the longer line.
        Assert.Equal(translation.Length, f.langTxt.MaxLength)
    End Sub

    <Fact>
    Public Sub SaveWritesTheTypedTranslationOverItsLineOnly()
        Dim root = NewTree("English", "Norwegian", "Portuguese")
        Dim f = Start(root)
        f.langTxt.Text = "typed before a line is picked"
        f.EngItemsList.SelectedIndex = 1
        f.langTxt.Text = "Ny tekst"
        f.SaveBtn.PerformClick()
        Dim expected = Lines(f.langCombo.Text, f.langFileCombo.Text)
        expected(1) = "Ny tekst"
        Assert.Equal(String.Join(Environment.NewLine, expected), File.ReadAllText(Path.Combine(root, f.langCombo.Text, f.langFileCombo.Text)))
        ' Once saved, switching language is allowed again.
        f.langCombo.SelectedIndex = 1
        Assert.Equal("Edit " & f.langCombo.Text & " Conversion Here:", f.langConvertHeadLabel.Text)
        Assert.Empty(Boxes)
    End Sub

    <Fact>
    Public Sub SwitchingLanguageOrFileLoadsItsLines()
        Dim root = NewTree("English", "Norwegian", "Portuguese")
        Dim f = Start(root)
        f.EngItemsList.SelectedIndex = 0
        f.langCombo.SelectedIndex = 1
        AssertShowsChosenPair(f)
        Assert.Equal("", f.langTxt.Text)
        f.langFileCombo.SelectedIndex = 1
        AssertShowsChosenPair(f)
        Assert.Empty(Boxes)
        ' A missing translation file shows its error and keeps no other file's lines for Save to write there.
        Dim missing = Path.Combine(root, f.langCombo.Items(0), f.langFileCombo.Text)
        File.Delete(missing)
        f.langCombo.SelectedIndex = 0
        Assert.Single(Boxes)
        Assert.Empty(f.LangItemsList.Items)
        f.SaveBtn.PerformClick()
        Assert.False(File.Exists(missing))
    End Sub

    <Fact>
    Public Sub SwitchingAfterAnUnsavedEditIsRefusedWithAMessage()
        Dim f = Start(NewTree("English", "Norwegian", "Portuguese"))
        f.EngItemsList.SelectedIndex = 0
        f.langTxt.Text = "edited"
        f.langCombo.SelectedIndex = 1
        Assert.Equal(0, f.langCombo.SelectedIndex)
        Assert.Single(Boxes)
        ' Trying again without saving is refused again.
        f.langCombo.SelectedIndex = 1
        Assert.Equal(0, f.langCombo.SelectedIndex)
        f.langTxt.Text = "edited again"
        f.langFileCombo.SelectedIndex = 1
        Assert.Equal(0, f.langFileCombo.SelectedIndex)
        f.langFileCombo.SelectedIndex = 1
        Assert.Equal(0, f.langFileCombo.SelectedIndex)
        Assert.Equal(4, Boxes.Count)
        Assert.Equal("edited again", f.LangItemsList.Items(0))
    End Sub

    <Fact>
    Public Sub ExportCopiesTheWholeTreeButExeFilesToADatedFolder()
        Dim root = NewTree("English", "Norwegian")
        Directory.CreateDirectory(Path.Combine(root, "Norwegian", "Help"))
        File.WriteAllText(Path.Combine(root, "Norwegian", "Help", "help.txt"), "help")
        File.WriteAllText(Path.Combine(root, "Norwegian", "Help", "tool.exe"), "")
        File.WriteAllText(Path.Combine(root, "tool.exe"), "")
        Start(root).exportBtn.PerformClick()
        ' The tests' App.config sets ExportRoot to ../, the folder that holds the tree.
        Dim copy = Assert.Single(Directory.GetDirectories(Path.GetDirectoryName(root), "LC_LangExport_*"))
        Dim relative = Function(dir As String) Directory.GetFiles(dir, "*", SearchOption.AllDirectories).Select(Function(p) p.Substring(dir.Length)).OrderBy(Function(p) p)
        Assert.Equal(relative(root).Where(Function(p) Not p.EndsWith(".exe")), relative(copy))
        Assert.Equal("help", File.ReadAllText(Path.Combine(copy, "Norwegian", "Help", "help.txt")))
        Assert.Equal(2, Boxes.Count) ' the question, answered Yes, and "Export Complete"
    End Sub

    <Fact>
    Public Sub StartWithoutAnEnglishFolderShowsItsErrorInsteadOfCrashing()
        Dim f = Start(NewTree("Norwegian"))
        Assert.Single(Boxes)
        Assert.Empty(f.langFileCombo.Items)
    End Sub

End Class
