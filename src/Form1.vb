' Lets a user edit translated text files against English reference files, where each language has
' its own folder beside the program's working directory and each file holds one string per line.
' Load fills the file and language combos, then the English and translated lines are shown in two
' parallel lists matched by index. Picking an English line copies both strings into text boxes,
' and typing into the translation box writes back into the language list and marks the file as
' edited. While that edit flag is set, changing file or language is refused until Save writes the
' list back to disk.
Imports System.IO

Public Class Form1

    Private F_RootDirPath As String 'Path to root language directory
    Private F_RootDirFolderNames() As String  'Folders in root language directory
    Private F_EngPath As String 'Path to English dirctory
    Private F_EngDirFileNames() As String   'Files in english directory
    Private F_LangPath As String    'Path to language directory

    ''' <summary>
    ''' Set while code changes combo selections, so their SelectedIndexChanged handlers return
    ''' without reloading files or rechecking edits.
    ''' </summary>
    Private F_ComboLoad As Boolean  'Flag to prevent combo event from occuring while combos are filling
    ''' <summary>
    ''' Set while code fills engTxt and langTxt, so langTxt_TextChanged ignores those changes and
    ''' does not mark the file as edited.
    ''' </summary>
    Private F_ChangeText As Boolean 'Flag to prevent text change event uring language change
    ''' <summary>
    ''' Becomes True on the first user edit of a translation and stays True until a save succeeds or
    ''' a combo handler hits an error; while True, the combos snap back to the current selection.
    ''' </summary>
    Private F_TxtEdit As Boolean    'Flag to prevent the checking of language text changes

    Private F_CurFileEditing As String  'String holds currently edited file
    Private F_CurLangEditing As String  'String holds currently edited language
    ''' <summary>
    ''' Used to restore the selection when a change is refused.
    ''' </summary>
    Private F_CurLangFileIndex As Integer   'Integer context flag is holding last selected language file
    Private F_CurLangIndex As Integer   'Integer context flag is holding last selected language


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s_folderName As String
        Dim s_fileName As String
        Try
            'Center Form
            Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
            Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

            ' Every subfolder of the working directory is treated as a language; the one named
            ' English supplies the reference files and is kept out of langCombo.
            F_RootDirPath = Directory.GetCurrentDirectory
            F_RootDirFolderNames = Directory.GetDirectories(F_RootDirPath)
            F_ComboLoad = True
            langFileCombo.BeginUpdate()
            langCombo.BeginUpdate()
            For Each s_folderName In F_RootDirFolderNames
                If (Path.GetFileName(s_folderName) = "English") Then
                    F_EngPath = s_folderName & "\"
                Else
                    langCombo.Items.Add(Path.GetFileName(s_folderName))
                End If
            Next
            ' The file list comes only from the English folder, so each language folder is
            ' expected to hold files with the same names.
            F_EngDirFileNames = Directory.GetFiles(F_EngPath)
            For Each s_fileName In F_EngDirFileNames
                langFileCombo.Items.Add(Path.GetFileName(s_fileName))
            Next
            ' F_ComboLoad is still True here, so setting these indexes does not run the combo
            ' handlers; the files for the first selection are read directly below instead.
            langFileCombo.SelectedIndex = 0
            langCombo.SelectedIndex = 0
            'Set Current Items
            F_CurLangFileIndex = langFileCombo.SelectedIndex
            F_CurLangIndex = langCombo.SelectedIndex
            F_CurFileEditing = langFileCombo.Text
            F_CurLangEditing = langCombo.Text

            langFileCombo.EndUpdate()

            langConvertHeadLabel.Text = "Edit " & F_CurLangEditing & " Conversion Here:"
            readEngFile(F_EngPath & langFileCombo.Text)
            ' The language file path is the root folder, then the language folder name, then the
            ' English file name, e.g. root\French\Alarms.txt.
            readLangFile(F_RootDirPath & "\" & F_CurLangEditing & "\" & langFileCombo.Text)

            langFileCombo.EndUpdate()
            langCombo.EndUpdate()
            F_ComboLoad = False
        Catch ex As Exception
            langFileCombo.EndUpdate()
            langCombo.EndUpdate()

            F_ComboLoad = False
            MsgBox("Error during Form_Load.  Please contact factory")
        End Try

    End Sub

    Private Sub readEngFile(ByVal filename As String)
        Dim srEng As StreamReader = Nothing
        Dim s As String
        Dim arr() As String
        Dim i As Integer

        Try

            srEng = New StreamReader(filename)
            s = srEng.ReadToEnd()
            srEng.Close()
            ' The text is split at line breaks and each piece is trimmed, so leading or trailing
            ' whitespace, including any leftover line-break character, is dropped. Item i of this
            ' list lines up with item i of LangItemsList.
            arr = s.Split(Environment.NewLine)
            EngItemsList.Items.Clear()
            For i = 0 To UBound(arr)
                EngItemsList.Items.Add(arr(i).Trim)
            Next
        Catch ex As Exception
            If Not (srEng Is Nothing) Then
                srEng.Close()
                srEng = Nothing
            End If
            MsgBox("Error during access during readEngFile.  Please contact factory")
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors readEngFile for the selected language. On failure it clears the list, so no lines
    ''' from a previous file stay on screen.
    ''' </summary>
    Private Sub readLangFile(ByVal fileName As String)
        Dim srLang As StreamReader = Nothing
        Dim s As String
        Dim arr() As String
        Dim i As Integer

        Try

            srLang = New StreamReader(fileName)
            s = srLang.ReadToEnd()
            srLang.Close()
            arr = s.Split(Environment.NewLine)
            LangItemsList.Items.Clear()
            For i = 0 To UBound(arr)
                LangItemsList.Items.Add(arr(i).Trim)
            Next

        Catch ex As Exception
            If Not (srLang Is Nothing) Then
                srLang.Close()
                srLang = Nothing
            End If
            LangItemsList.Items.Clear()
            MsgBox("Error during access during readLangFile.  Please contact factory")
        End Try

    End Sub

    ''' <summary>
    ''' Writes one list item per line with no newline after the last item. Items a, b, c become a
    ''' CRLF b CRLF c, which the split in readLangFile turns back into exactly three items instead
    ''' of adding an empty fourth. Errors are rethrown so SaveBtn_Click keeps the edited flag set
    ''' when the save fails.
    ''' </summary>
    Private Sub writeLangFile(ByVal fileName As String)
        Dim w As StreamWriter = Nothing
        Dim i As Integer
        Try

            ' An empty list writes nothing and leaves the existing file as it is.
            If LangItemsList.Items.Count < 1 Then
                Return
            End If
            w = New StreamWriter(fileName)
            For i = 0 To LangItemsList.Items.Count - 1
                If (i < LangItemsList.Items.Count - 1) Then
                    w.WriteLine(LangItemsList.Items(i).ToString.Trim)
                Else
                    w.Write(LangItemsList.Items(i).ToString.Trim)
                End If
            Next
            w.Close()
            w = Nothing
        Catch ex As Exception
            If Not (w Is Nothing) Then
                w.Close()
                w = Nothing
            End If
            Throw
        End Try

    End Sub

    Private Sub EngItemsList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EngItemsList.SelectedIndexChanged
        Try
            F_ChangeText = True 'Flag to prevent text change event from occuring during change
            engTxt.Text = EngItemsList.Text
            ' Relies on both lists having the same number of lines, because the translation is
            ' found by using the English line's index.
            LangItemsList.SelectedIndex = EngItemsList.SelectedIndex
            langTxt.Text = LangItemsList.Text
            'Force the Max length to be the same, due to PLC reading byte.  This also prevents the pasting of images into language strings
            Dim i_max As Integer = Math.Max(Len(engTxt.Text), Len(langTxt.Text))
            langTxt.MaxLength = i_max
            F_ChangeText = False 'Flag to prevent text change event from occuring during change

        Catch ex As Exception
            F_ChangeText = False 'Flag to prevent text change event from occuring during change
            MsgBox("Error during EngItemsList_SelectedIndexChanged.  Please contact factory")
        End Try


    End Sub

    Private Sub langCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles langCombo.SelectedIndexChanged
        Try
            If Not (F_ComboLoad) Then
                ' A pending edit cancels the change. The selection is put back under F_ComboLoad,
                ' so the nested SelectedIndexChanged raised by that reset exits at once.
                If (F_TxtEdit) Then
                    F_ComboLoad = True
                    langCombo.SelectedIndex = F_CurLangIndex
                    MsgBox(F_CurLangEditing & " has been edited, Please save before continuing!")
                    F_ComboLoad = False
                    Exit Sub
                Else


                    'Set Current Items
                    F_CurLangEditing = langCombo.Text
                    F_CurLangIndex = langCombo.SelectedIndex
                    langConvertHeadLabel.Text = "Edit " & F_CurLangEditing & " Conversion Here:"
                    F_ChangeText = True
                    engTxt.Text = ""
                    langTxt.Text = ""

                    ' The English file is reloaded as well as the language file, so both lists are
                    ' rebuilt together and stay aligned by index. Both selections are then cleared
                    ' so the empty text boxes match the lists.
                    readEngFile(F_EngPath & langFileCombo.Text)
                    readLangFile(F_RootDirPath & "\" & F_CurLangEditing & "\" & langFileCombo.Text)
                    EngItemsList.SelectedIndex = -1
                    LangItemsList.SelectedIndex = -1
                    F_ChangeText = False


                End If
            End If
        Catch ex As Exception
            ' Clearing the edit flag after an error lets the user switch files again, although
            ' unsaved changes are then no longer guarded.
            F_TxtEdit = False
            F_ComboLoad = False
            MsgBox("Error during langCombo_SelectedIndexChanged.  Please contact factory")
        End Try
    End Sub

    Private Sub langFileCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles langFileCombo.SelectedIndexChanged
        Try
            If Not (F_ComboLoad) Then
                If (F_TxtEdit) Then
                    F_ComboLoad = True
                    langFileCombo.SelectedIndex = F_CurLangFileIndex
                    MsgBox(F_CurFileEditing & " has been edited, Please save before continuing!")
                    F_ComboLoad = False
                    Exit Sub
                Else

                    'Set Current Items
                    F_CurFileEditing = langFileCombo.Text
                    F_CurLangFileIndex = langFileCombo.SelectedIndex
                    F_ChangeText = True
                    engTxt.Text = ""
                    langTxt.Text = ""

                    readEngFile(F_EngPath & langFileCombo.Text)
                    readLangFile(F_RootDirPath & "\" & F_CurLangEditing & "\" & langFileCombo.Text)
                    EngItemsList.SelectedIndex = -1
                    LangItemsList.SelectedIndex = -1
                    F_ChangeText = False

                End If
            End If

        Catch ex As Exception
            F_TxtEdit = False
            F_ComboLoad = False
            MsgBox("Error during langFileCombo_SelectedIndexChanged.  Please contact factory")
        End Try

    End Sub


    Private Sub SaveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBtn.Click
        Try
            writeLangFile(F_RootDirPath & "\" & F_CurLangEditing & "\" & langFileCombo.Text)
            ' Runs only if writeLangFile did not throw, so a failed save keeps the edit guard in
            ' place.
            F_TxtEdit = False

        Catch ex As Exception
            MsgBox("Error during SaveBtn_Click.  Please contact factory")
        End Try


    End Sub

    Private Sub langTxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles langTxt.TextChanged
        Try
            If F_ChangeText Then
                Exit Sub ' dont handle our change of text
            End If
            ' With no English line selected there is no index to write to, so typing is ignored.
            If EngItemsList.SelectedIndex < 0 Then
                Exit Sub ' no text item selected
            End If
            F_TxtEdit = True
            ' Replaces the list item so the change is kept in memory until Save writes the whole
            ' list.
            LangItemsList.Items(EngItemsList.SelectedIndex) = langTxt.Text
        Catch ex As Exception
            MsgBox("Error during langTxt_TextChanged.  Please contact factory")
        End Try
    End Sub

    Private Sub exportBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exportBtn.Click
        Dim s_ExportPath As String
        Dim q As Integer

        ' The folder name is the ExportRoot app setting followed by the date and time, down to the
        ' second, so each export normally goes to a new folder. ExportRoot needs its own trailing
        ' separator because plain concatenation is used.
        s_ExportPath = ConfigurationManager.AppSettings("ExportRoot") & "LC_LangExport_" & DateTime.Today.Month & "_" & DateTime.Today.Day & "_" & DateTime.Today.Year & "_" & DateAndTime.TimeOfDay.Hour & "-" & DateAndTime.TimeOfDay.Minute & "-" & DateAndTime.TimeOfDay.Second
        Try
            q = MsgBox("Export Help Files to directory " & s_ExportPath & "?", MsgBoxStyle.YesNo, "Export Help")
            If q = MsgBoxResult.Yes Then
                ' Disabling bgPan blocks input while the copy runs on the UI thread, and DoEvents
                ' lets the status label repaint before and after.
                bgPan.Enabled = False
                exportFileLab.Text = "Exporting Files. Please Wait...."
                exportFileLab.Visible = True
                Application.DoEvents()
                CopyDirectory(F_RootDirPath, s_ExportPath)
                exportFileLab.Visible = False
                Application.DoEvents()
                bgPan.Enabled = True
                MsgBox("Export Complete")
            End If
        Catch ex As Exception
            exportFileLab.Visible = False
            bgPan.Enabled = True
            MsgBox("Error during exportBtn_Click.  Please contact factory")
        End Try
    End Sub

    ''' <summary>
    ''' Recursively copies the tree, creating each destination folder first and overwriting files
    ''' that already exist. Subfolders recurse with the matching destination path.
    ''' </summary>
    Public Sub CopyDirectory(ByVal strSrc As String, ByVal strDest As String)
        Dim diDirInfo As New DirectoryInfo(strSrc)
        Dim fsFileSysInfo As FileSystemInfo
        Dim s_fileName As String
        Try
            If Not Directory.Exists(strDest) Then
                Directory.CreateDirectory(strDest)
            End If
            For Each fsFileSysInfo In diDirInfo.GetFileSystemInfos
                s_fileName = Path.Combine(strDest, fsFileSysInfo.Name)
                exportFileLab.Text = "Please Wait... Exporting File " & s_fileName
                Application.DoEvents()
                ' Entries whose names end in .exe are skipped, both files and folders.
                If Path.GetExtension(s_fileName) = ".exe" Then
                    Continue For
                End If
                If TypeOf fsFileSysInfo Is FileInfo Then

                    File.Copy(fsFileSysInfo.FullName, s_fileName, True)
                Else

                    CopyDirectory(fsFileSysInfo.FullName, s_fileName)
                End If

            Next
            'Delete the program file
            File.Delete(strDest & "\ZENRIVEX Langauge Converter.exe")
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            ' Rethrown so exportBtn_Click can re-enable the panel and report the error.
            Throw
        End Try
    End Sub

End Class
