' Handles the file, edit and help menu commands for a tablature sheet kept as plain text in
' TabTextBox, whose rows are 77 characters apart. Saving inserts a header row at offset 77, writes
' the string code into its first two characters and the version at offset 80, writes the whole
' text, and then cuts the row out again. Opening reads the code and version from the same offsets,
' sets the string-count state from the code, and cuts the row. ChangeLbl is the shared
' unsaved-changes flag. TextChanged sets it to 1 on every edit, including the code's own pastes,
' so Save, New and Open reset it after their own edits. Edits are made by copying helper text
' boxes and pasting, so these commands replace whatever the clipboard held.
Imports System.Drawing.Printing
Imports System.IO
Imports System.IO.Path
Imports System.Drawing.Text

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Asks for a path with FileTitle as the suggested name, stores the chosen path in FileNameLbl
    ''' so later SaveFile calls write there directly, and writes the sheet with WriteTabFile. A
    ''' cancelled dialog sets ChangeLbl to 1, so the sheet still counts as unsaved and New or Open
    ''' will ask again.
    ''' </summary>
    Private Sub SaveFileAs()

        On Error GoTo ErrorInCode
        Dim FileName As String = ""

        '------Save File--------------------------------------------------------------------------

        SaveFileDialog1.Filter = "Tablature File (*.twf)|*.twf|Text File (*.txt)|*.txt"
        SaveFileDialog1.FileName = FileTitle
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            FileName = SaveFileDialog1.FileName
            ' The path is stored before writing, so a write that fails in WriteTabFile still
            ' leaves FileNameLbl holding it.
            FileNameLbl.Text = FileName
            WriteTabFile(FileName)
        Else
            ChangeLbl.Text = "1"
        End If 'for SaveFileDialog
        TabTextBox.DeselectAll()
        Exit Sub
ErrorInCode:
        MsgBox("error in SaveFileAs", MsgBoxStyle.Critical)
    End Sub 'Save File

    ''' <summary>
    ''' New and Open call this before they replace the sheet, once the user agrees to save.
    ''' </summary>
    Private Sub SaveFile()
        On Error GoTo ErrorInCode
        ' A sheet that has not been saved or opened yet has no file name, so it is saved as a new
        ' file.
        If FileNameLbl.Text = "" Then
            SaveFileAs()
        Else
            WriteTabFile(FileNameLbl.Text)
        End If
        Exit Sub
ErrorInCode:
        MsgBox("error in SaveFile", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Writes the sheet with its header row to FileName and marks it unchanged. Errors go to the
    ''' handler of the caller, SaveFile or SaveFileAs.
    ''' </summary>
    Private Sub WriteTabFile(ByVal FileName As String)
        ' The saved file carries a header row at offset 77, between the first row and the rest
        ' of the sheet. Open reads that row back at the same offsets, so these positions must
        ' match those used in OpenToolStripMenuItem_Click. A selection left in the sheet, by the
        ' user or by the typing keys, would be pasted over, so it is dropped first.
        TabTextBox.DeselectAll()
        ' With no selection, this paste inserts the clipboard text, the row copied from
        ' LineTextBox, at offset 77 without replacing anything, so it becomes the second row of
        ' the text.
        TabTextBox.SelectionStart = 77
        LineTextBox.DeselectAll()
        LineTextBox.SelectAll()
        ' Copy and Paste go through the system clipboard, so after a save the clipboard no longer
        ' holds what the user copied.
        LineTextBox.Copy()
        TabTextBox.Paste()

        TabTextBox.SelectionStart = 77
        StringNumTextBox.SelectAll()
        StringNumTextBox.Copy()
        ' A length of 2 makes the paste overwrite the first two characters of the inserted row
        ' with the string code, such as 6G, and Open reads the code back from those two
        ' characters.
        TabTextBox.SelectionLength = 2
        TabTextBox.Paste()

        VerTextBox.SelectAll()
        VerTextBox.Copy()
        ' Offsets 80 to 82 hold the three-character version. Open reads this field into FileVersion
        ' and compares it with Version.
        TabTextBox.SelectionStart = 80
        TabTextBox.SelectionLength = 3
        TabTextBox.Paste()

        ' The False argument truncates an existing file instead of appending to it. The text
        ' written includes the header row, which stays on screen only until the cut below.
        Dim sw As StreamWriter = New StreamWriter(FileName, False)
        sw.Write(TabTextBox.Text)
        sw.Close()
        TabTextBox.SelectionStart = 77
        TabTextBox.SelectionLength = 77
        ' Cutting 77 characters at offset 77 removes the inserted row again, provided the text
        ' from LineTextBox is 77 characters long. The screen then shows the sheet without a
        ' header, and the cut row is left on the clipboard.
        TabTextBox.Cut()
        TabTextBox.SelectionStart = 77
        ' Every paste and the cut above raised TextChanged, which set ChangeLbl to 1, so the
        ' unchanged mark has to be written last.
        ChangeLbl.Text = "0"
    End Sub


    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        On Error GoTo ErrorInCode
        ' Show opens the about box without blocking, so the main form stays usable while the box
        ' is open.
        AboutBox1.Show()
        Exit Sub
ErrorInCode:
        MsgBox("error in AboutToolStripMenuItem_Click", MsgBoxStyle.Critical)
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        On Error GoTo ErrorInCode
        ' On Mono, SelectAll also selects nothing while the caret is at the end of the text, as it
        ' is after a staff is added, so the caret goes to the start first.
        TabTextBox.Select(0, 0)
        TabTextBox.SelectAll()
        Exit Sub
ErrorInCode:
        MsgBox("error in SelectAllToolStripMenuItem_Click", MsgBoxStyle.Critical)
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        On Error GoTo ErrorInCode
        TabTextBox.Copy()
        ' DeselectAll only drops the highlight. The copied text stays on the clipboard, and the
        ' caret stays at the start of the former selection.
        TabTextBox.DeselectAll()
        Exit Sub
ErrorInCode:
        MsgBox("error in CopyToolStripMenuItem_Click", MsgBoxStyle.Critical)
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        On Error GoTo ErrorInCode
        ' Process.Start with a web address opens it through the shell, normally in the default
        ' browser. A failure to start it is reported by the handler below.
        System.Diagnostics.Process.Start("http://www.vendor.example/tabwriter4help.htm")
        Exit Sub
ErrorInCode:
        MsgBox("error in HelpToolStripMenuItem1_Click", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Asks whether to save pending changes, then replaces the sheet with a blank one built from
    ''' SpaceTextBox. It clears the file name and title and re-enables the menus that Open may have
    ''' locked.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        On Error GoTo ErrorInCode
        Dim j As Integer
        Dim saveChanges As DialogResult
        ' ChangeLbl holds 1 while the sheet has changes not yet written. TextChanged sets it, and
        ' saving or loading clears it.
        If ChangeLbl.Text = 1 Then
            saveChanges = MessageBox.Show("Save changes?", "Tab Writer", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If saveChanges = Windows.Forms.DialogResult.Yes Then
                SaveFile()
            End If
        End If
        ' DisableBox is cleared and these four menus re-enabled because Open sets the read-only
        ' state for a file with no recognised string code.
        DisableBox = False
        SaveToolStripMenuItem.Enabled = True
        SaveAsToolStripMenuItem.Enabled = True
        EditToolStripMenuItem.Enabled = True
        StringsToolStripMenuItem.Enabled = True

        TabTextBox.Select(0, 0)
        TabTextBox.SelectAll()
        SpaceTextBox.DeselectAll()
        SpaceTextBox.SelectAll()
        SpaceTextBox.Copy()
        ' With everything selected, the first paste replaces the whole sheet and leaves the caret
        ' at the end, so the other four append. The new sheet is five copies of the text in
        ' SpaceTextBox.
        For j = 1 To 5
            TabTextBox.Paste()
        Next
        ' The pastes fired TextChanged, which marked the sheet changed and disabled the
        ' string-count items, so both are reset after them.
        ChangeLbl.Text = "0"
        ' An empty FileTitle makes SaveFileAs suggest no name, and an empty FileNameLbl makes
        ' SaveFile go through SaveFileAs.
        FileTitle = ""
        FileNameLbl.Text = ""
        Me.Text = "Tab Writer - New Tab Writer File"
        btnAltPlay.Visible = False
        btnStop.Visible = False

        '---re-enable Preferences menu---
        FourToolStripMenuItem1.Enabled = True
        FiveToolStripMenuItem1.Enabled = True
        SixToolStripMenuItem1.Enabled = True
        SevenToolStripMenuItem1.Enabled = True
        EightToolStripMenuItem.Enabled = True
        TwelveToolStripMenuItem1.Enabled = True
        SixToolStripMenuItem2.Enabled = True
        SevenToolStripMenuItem2.Enabled = True
        EightToolStripMenuItem1.Enabled = True
        TwelveToolStripMenuItem2.Enabled = True

        Exit Sub
ErrorInCode:
        MsgBox("error in NewToolStripMenuItem_Click", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' This runs for every change to the sheet, including those the code makes by pasting or
    ''' assigning Text, so callers that edit the sheet themselves reset ChangeLbl afterwards.
    ''' Disabling the ten string-count items means a count can be picked only before the sheet is
    ''' first edited; New re-enables them.
    ''' </summary>
    Private Sub TabTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabTextBox.TextChanged
        On Error GoTo ErrorInCode
        ChangeLbl.Text = "1"
        FourToolStripMenuItem1.Enabled = False
        FiveToolStripMenuItem1.Enabled = False
        SixToolStripMenuItem1.Enabled = False
        SevenToolStripMenuItem1.Enabled = False
        EightToolStripMenuItem.Enabled = False
        TwelveToolStripMenuItem1.Enabled = False
        SixToolStripMenuItem2.Enabled = False
        SevenToolStripMenuItem2.Enabled = False
        EightToolStripMenuItem1.Enabled = False
        TwelveToolStripMenuItem2.Enabled = False
        Exit Sub
ErrorInCode:
        MsgBox("error in TabTextBox_TextChanged", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Replaces a vertical divider across the staff at the caret with the text from DashTxtBox. It
    ''' does so only when each of the staff's string rows has a | at the caret's column, starting
    ''' from the caret's row.
    ''' </summary>
    Private Sub RemoveTablatureDividerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveTablatureDividerToolStripMenuItem.Click

        On Error GoTo ErrorInCode
        ' NoStringCount is set to 1 when an opened file had no recognised string code. Dividers
        ' cannot be removed until a file with a valid header is opened.
        If NoStringCount = 1 Then
            MsgBox(msgRemoveDividerNeedsStrings, MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim g As Single, f As Single
        Dim st As String, ds As Integer, st2 As String
        'count | to see divider should be left  
        ds = TabTextBox.SelectionStart
        ' The 77 characters from the caret, one row's length, are read to find where the current
        ' row ends. The selection is then dropped and the caret returned to ds.
        TabTextBox.SelectionLength = 77
        st = TabTextBox.SelectedText
        TabTextBox.DeselectAll()
        TabTextBox.SelectionStart = ds

        f = 0
        ' InStr gives the 1-based position of the first carriage return in those characters, so f
        ' is the number of characters left before the row ends, plus one. With the caret two
        ' characters before the return, f is 3. It is 0 when no return follows.
        f = InStr(st, vbCr)
        ' A value above 73 means the caret is near the start of its row, and a value of 2 or less,
        ' including 0, means it is at the row end or just before it. In both cases the command
        ' refuses with msgRemoveOuterDivider.
        If f > 73 Then MsgBox(msgRemoveOuterDivider, MsgBoxStyle.Information) : Exit Sub
        If f <= 2 Then MsgBox(msgRemoveOuterDivider, MsgBoxStyle.Information) : Exit Sub
        'get string number entry
        st2 = StringsLbl.Text
        ' LSet to length 1 keeps only the first character of the string code, so 6G gives 6 rows
        ' and XG gives X.
        st2 = LSet(st2, 1)
        If st2 = "X" Then
            ' An X code checks 12 rows.
            g = 12
        Else
            ' Any other character that is not a digit makes CSng fail, which ends in the handler
            ' below.
            g = CSng(st2)
        End If
        DashTxtBox.SelectAll()
        ' The clipboard now holds the text from DashTxtBox, which each later paste writes over one
        ' | character.
        DashTxtBox.Copy()
        Dim d As Single
        Dim es As Integer
        Dim i As Integer
        ' d stays 1 only while every row checked so far has a | at the column.
        d = 1
        es = TabTextBox.SelectionStart
        ' Adding 77 moves to the same column of the next row. With six strings and the caret at
        ' 200, the offsets checked are 200, 277, 354, 431, 508 and 585.
        For i = 1 To CInt(g)
            ds = TabTextBox.SelectionStart
            TabTextBox.SelectionLength = 1
            If TabTextBox.SelectedText <> "|" Then
                d = 0
                TabTextBox.SelectionStart = ds + 77
            Else
                TabTextBox.SelectionStart = ds + 77
            End If
        Next
        TabTextBox.SelectionStart = es
        ' Nothing changes unless all g rows passed, so a divider that is only partly present is
        ' left as it is.
        If d = 1 Then
            'remove the divider
            For i = 1 To CInt(g)
                ds = TabTextBox.SelectionStart
                TabTextBox.SelectionLength = 1
                ' A selection length of 1 makes the paste replace the | rather than insert before
                ' it. This keeps the later rows at the columns the ds + 77 step expects only if
                ' DashTxtBox holds a single character.
                TabTextBox.Paste()
                TabTextBox.SelectionStart = ds + 77
            Next
        End If
        TabTextBox.DeselectAll()
        TabTextBox.SelectionStart = es
        Exit Sub
ErrorInCode:
        MsgBox("error in RemoveTablatureDividerToolStripMenuItem_Click", MsgBoxStyle.Critical)
    End Sub

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        On Error GoTo ErrorInCode
        ' Opens the registration page through the shell in the same way as the help item.
        System.Diagnostics.Process.Start("http://www.vendor.example/registertabwriter.html")
        Exit Sub
ErrorInCode:
        MsgBox("error in RegisterToolStripMenuItem_Click", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Loads a text file into the sheet and reads its string code and version from the header row
    ''' at offset 77. From the code it sets the string-count labels, menu checks and InstType, then
    ''' removes the header row. A file with no known code can be kept open only as read-only text.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        On Error GoTo ErrorInCode

        Dim saveChanges As DialogResult
        Dim ans As Integer

        '-----re-enable Save/Edit menu controls-----
        DisableBox = False
        SaveToolStripMenuItem.Enabled = True
        SaveAsToolStripMenuItem.Enabled = True
        EditToolStripMenuItem.Enabled = True
        StringsToolStripMenuItem.Enabled = True

        ' saveFileName serves as scratch for the chosen path. It is emptied at the start, so a
        ' cancelled dialog leaves it empty.
        saveFileName = ""
        If ChangeLbl.Text = 1 Then
            saveChanges = MessageBox.Show("Save changes?", "Tab Writer", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If saveChanges = Windows.Forms.DialogResult.Yes Then
                SaveFile()
                ChangeLbl.Text = "0"
            Else : ChangeLbl.Text = "1"
            End If
        End If
        Dim s1, d1 As Integer
        OpenFileDialog1.FileName = ""

        OpenFileDialog1.Filter = "Tablature Files (*.twf)|*.twf|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            saveFileName = OpenFileDialog1.FileName
            ' ReadAllText takes the whole file as one string. Assigning it to Text raises
            ' TextChanged, which is why ChangeLbl is set to 0 after it.
            Dim tmp As String = My.Computer.FileSystem.ReadAllText(saveFileName)
            TabTextBox.SelectAll()
            TabTextBox.Text = tmp
            FileNameLbl.Text = saveFileName
            ChangeLbl.Text = "0"
        Else
            TabTextBox.DeselectAll()
            Exit Sub
        End If
        ' The string code is read from offsets 77 and 78 and the version from offsets 80 to 82,
        ' where WriteTabFile put them.
        TabTextBox.SelectionStart = 77

        'set inst type
        Dim st As String
        T1 = 0
        '---get strings in TabTextBox -----
        TabTextBox.SelectionLength = 2
        st = ""
        st = TabTextBox.SelectedText
        TabTextBox.SelectionStart = 80
        TabTextBox.SelectionLength = 3
        FileVersion = TabTextBox.SelectedText
        ' A code with a space as its second character maps 4 and 5 to the B type and 6, 7, 8 and X
        ' to G. 6B, 7B, 8B and XB are accepted only with the letter.
        If st = "4 " Or st = "4B" Then
            ' T1 = 1 records that a code was recognised. Each recognised branch disables all ten
            ' string-count items and checks the one matching the code, so the count of an opened
            ' file cannot be changed.
            T1 = 1
            StringsLbl.Text = "4B"
            StringNumTextBox.Text = "4B"
            InstType = "B"
            btnAltPlay.Visible = False
            btnStop.Visible = False
            '---uncheck all----------------
            FourToolStripMenuItem1.Checked = True
            FourToolStripMenuItem1.Enabled = False
            FiveToolStripMenuItem1.Checked = False
            FiveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem1.Checked = False
            SixToolStripMenuItem1.Enabled = False
            SevenToolStripMenuItem1.Checked = False
            SevenToolStripMenuItem1.Enabled = False
            EightToolStripMenuItem.Checked = False
            EightToolStripMenuItem.Enabled = False
            TwelveToolStripMenuItem1.Checked = False
            TwelveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem2.Checked = False
            SixToolStripMenuItem2.Enabled = False
            SevenToolStripMenuItem2.Checked = False
            SevenToolStripMenuItem2.Enabled = False
            EightToolStripMenuItem1.Checked = False
            EightToolStripMenuItem1.Enabled = False
            TwelveToolStripMenuItem2.Checked = False
            TwelveToolStripMenuItem2.Enabled = False
            '--------------------
        ElseIf st = "5 " Or st = "5B" Then
            T1 = 1
            StringsLbl.Text = "5B"
            StringNumTextBox.Text = "5B"
            InstType = "B"
            btnAltPlay.Visible = False
            btnStop.Visible = False
            '---uncheck all----------------
            FourToolStripMenuItem1.Checked = False
            FourToolStripMenuItem1.Enabled = False
            FiveToolStripMenuItem1.Checked = True
            FiveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem1.Checked = False
            SixToolStripMenuItem1.Enabled = False
            SevenToolStripMenuItem1.Checked = False
            SevenToolStripMenuItem1.Enabled = False
            EightToolStripMenuItem.Checked = False
            EightToolStripMenuItem.Enabled = False
            TwelveToolStripMenuItem1.Checked = False
            TwelveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem2.Checked = False
            SixToolStripMenuItem2.Enabled = False
            SevenToolStripMenuItem2.Checked = False
            SevenToolStripMenuItem2.Enabled = False
            EightToolStripMenuItem1.Checked = False
            EightToolStripMenuItem1.Enabled = False
            TwelveToolStripMenuItem2.Checked = False
            TwelveToolStripMenuItem2.Enabled = False
            '--------------------
        ElseIf st = "6B" Then
            T1 = 1
            StringsLbl.Text = "6B"
            StringNumTextBox.Text = "6B"
            InstType = "B"
            btnAltPlay.Visible = False
            btnStop.Visible = False
            '---uncheck all----------------
            FourToolStripMenuItem1.Checked = False
            FourToolStripMenuItem1.Enabled = False
            FiveToolStripMenuItem1.Checked = False
            FiveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem1.Checked = True
            SixToolStripMenuItem1.Enabled = False
            SevenToolStripMenuItem1.Checked = False
            SevenToolStripMenuItem1.Enabled = False
            EightToolStripMenuItem.Checked = False
            EightToolStripMenuItem.Enabled = False
            TwelveToolStripMenuItem1.Checked = False
            TwelveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem2.Checked = False
            SixToolStripMenuItem2.Enabled = False
            SevenToolStripMenuItem2.Checked = False
            SevenToolStripMenuItem2.Enabled = False
            EightToolStripMenuItem1.Checked = False
            EightToolStripMenuItem1.Enabled = False
            TwelveToolStripMenuItem2.Checked = False
            TwelveToolStripMenuItem2.Enabled = False
            '--------------------
        ElseIf st = "6 " Or st = "6G" Then
            T1 = 1
            StringsLbl.Text = "6G"
            StringNumTextBox.Text = "6G"
            InstType = "G"
            btnAltPlay.Visible = False
            btnStop.Visible = False
            '---uncheck all----------------
            FourToolStripMenuItem1.Checked = False
            FourToolStripMenuItem1.Enabled = False
            FiveToolStripMenuItem1.Checked = False
            FiveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem1.Checked = False
            SixToolStripMenuItem1.Enabled = False
            SevenToolStripMenuItem1.Checked = False
            SevenToolStripMenuItem1.Enabled = False
            EightToolStripMenuItem.Checked = False
            EightToolStripMenuItem.Enabled = False
            TwelveToolStripMenuItem1.Checked = False
            TwelveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem2.Checked = True
            SixToolStripMenuItem2.Enabled = False
            SevenToolStripMenuItem2.Checked = False
            SevenToolStripMenuItem2.Enabled = False
            EightToolStripMenuItem1.Checked = False
            EightToolStripMenuItem1.Enabled = False
            TwelveToolStripMenuItem2.Checked = False
            TwelveToolStripMenuItem2.Enabled = False
            '--------------------
        ElseIf st = "7 " Or st = "7G" Then
            T1 = 1
            StringsLbl.Text = "7G"
            StringNumTextBox.Text = "7G"
            InstType = "G"
            btnAltPlay.Visible = False
            btnStop.Visible = False
            '---uncheck all----------------
            FourToolStripMenuItem1.Checked = False
            FourToolStripMenuItem1.Enabled = False
            FiveToolStripMenuItem1.Checked = False
            FiveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem1.Checked = False
            SixToolStripMenuItem1.Enabled = False
            SevenToolStripMenuItem1.Checked = False
            SevenToolStripMenuItem1.Enabled = False
            EightToolStripMenuItem.Checked = False
            EightToolStripMenuItem.Enabled = False
            TwelveToolStripMenuItem1.Checked = False
            TwelveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem2.Checked = False
            SixToolStripMenuItem2.Enabled = False
            SevenToolStripMenuItem2.Checked = True
            SevenToolStripMenuItem2.Enabled = False
            EightToolStripMenuItem1.Checked = False
            EightToolStripMenuItem1.Enabled = False
            TwelveToolStripMenuItem2.Checked = False
            TwelveToolStripMenuItem2.Enabled = False
            '--------------------
        ElseIf st = "7B" Then
            T1 = 1
            StringsLbl.Text = "7B"
            StringNumTextBox.Text = "7B"
            InstType = "B"
            btnAltPlay.Visible = False
            btnStop.Visible = False
            '---uncheck all----------------
            FourToolStripMenuItem1.Checked = False
            FourToolStripMenuItem1.Enabled = False
            FiveToolStripMenuItem1.Checked = False
            FiveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem1.Checked = False
            SixToolStripMenuItem1.Enabled = False
            SevenToolStripMenuItem1.Checked = True
            SevenToolStripMenuItem1.Enabled = False
            EightToolStripMenuItem.Checked = False
            EightToolStripMenuItem.Enabled = False
            TwelveToolStripMenuItem1.Checked = False
            TwelveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem2.Checked = False
            SixToolStripMenuItem2.Enabled = False
            SevenToolStripMenuItem2.Checked = False
            SevenToolStripMenuItem2.Enabled = False
            EightToolStripMenuItem1.Checked = False
            EightToolStripMenuItem1.Enabled = False
            TwelveToolStripMenuItem2.Checked = False
            TwelveToolStripMenuItem2.Enabled = False
            '--------------------
        ElseIf st = "8 " Or st = "8G" Then
            T1 = 1
            StringsLbl.Text = "8G"
            StringNumTextBox.Text = "8G"
            InstType = "G"
            btnAltPlay.Visible = False
            btnStop.Visible = False
            '---uncheck all----------------
            FourToolStripMenuItem1.Checked = False
            FourToolStripMenuItem1.Enabled = False
            FiveToolStripMenuItem1.Checked = False
            FiveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem1.Checked = False
            SixToolStripMenuItem1.Enabled = False
            SevenToolStripMenuItem1.Checked = False
            SevenToolStripMenuItem1.Enabled = False
            ' For 8G it is EightToolStripMenuItem that is checked, and for 8B it is
            ' EightToolStripMenuItem1. Likewise XG checks TwelveToolStripMenuItem1 and XB checks
            ' TwelveToolStripMenuItem2, while 6G and 7G use the items ending in 2.
            EightToolStripMenuItem.Checked = True
            EightToolStripMenuItem.Enabled = False
            TwelveToolStripMenuItem1.Checked = False
            TwelveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem2.Checked = False
            SixToolStripMenuItem2.Enabled = False
            SevenToolStripMenuItem2.Checked = False
            SevenToolStripMenuItem2.Enabled = False
            EightToolStripMenuItem1.Checked = False
            EightToolStripMenuItem1.Enabled = False
            TwelveToolStripMenuItem2.Checked = False
            TwelveToolStripMenuItem2.Enabled = False
            '--------------------
        ElseIf st = "8B" Then
            T1 = 1
            StringsLbl.Text = "8B"
            StringNumTextBox.Text = "8B"
            InstType = "B"
            btnAltPlay.Visible = False
            btnStop.Visible = False
            '---uncheck all----------------
            FourToolStripMenuItem1.Checked = False
            FourToolStripMenuItem1.Enabled = False
            FiveToolStripMenuItem1.Checked = False
            FiveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem1.Checked = False
            SixToolStripMenuItem1.Enabled = False
            SevenToolStripMenuItem1.Checked = False
            SevenToolStripMenuItem1.Enabled = False
            EightToolStripMenuItem.Checked = False
            EightToolStripMenuItem.Enabled = False
            TwelveToolStripMenuItem1.Checked = False
            TwelveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem2.Checked = False
            SixToolStripMenuItem2.Enabled = False
            SevenToolStripMenuItem2.Checked = False
            SevenToolStripMenuItem2.Enabled = False
            EightToolStripMenuItem1.Checked = True
            EightToolStripMenuItem1.Enabled = False
            TwelveToolStripMenuItem2.Checked = False
            TwelveToolStripMenuItem2.Enabled = False
            '--------------------
        ElseIf st = "X " Or st = "XG" Then
            T1 = 1
            StringsLbl.Text = "XG"
            StringNumTextBox.Text = "XG"
            InstType = "G"
            btnAltPlay.Visible = False
            btnStop.Visible = False
            '---uncheck all----------------
            FourToolStripMenuItem1.Checked = False
            FourToolStripMenuItem1.Enabled = False
            FiveToolStripMenuItem1.Checked = False
            FiveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem1.Checked = False
            SixToolStripMenuItem1.Enabled = False
            SevenToolStripMenuItem1.Checked = False
            SevenToolStripMenuItem1.Enabled = False
            EightToolStripMenuItem.Checked = False
            EightToolStripMenuItem.Enabled = False
            TwelveToolStripMenuItem1.Checked = True
            TwelveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem2.Checked = False
            SixToolStripMenuItem2.Enabled = False
            SevenToolStripMenuItem2.Checked = False
            SevenToolStripMenuItem2.Enabled = False
            EightToolStripMenuItem1.Checked = False
            EightToolStripMenuItem1.Enabled = False
            TwelveToolStripMenuItem2.Checked = False
            TwelveToolStripMenuItem2.Enabled = False
            '--------------------
        ElseIf st = "XB" Then
            T1 = 1
            StringsLbl.Text = "XB"
            StringNumTextBox.Text = "XB"
            InstType = "B"
            btnAltPlay.Visible = False
            btnStop.Visible = False
            '---uncheck all----------------
            FourToolStripMenuItem1.Checked = False
            FourToolStripMenuItem1.Enabled = False
            FiveToolStripMenuItem1.Checked = False
            FiveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem1.Checked = False
            SixToolStripMenuItem1.Enabled = False
            SevenToolStripMenuItem1.Checked = False
            SevenToolStripMenuItem1.Enabled = False
            EightToolStripMenuItem.Checked = False
            EightToolStripMenuItem.Enabled = False
            TwelveToolStripMenuItem1.Checked = False
            TwelveToolStripMenuItem1.Enabled = False
            SixToolStripMenuItem2.Checked = False
            SixToolStripMenuItem2.Enabled = False
            SevenToolStripMenuItem2.Checked = False
            SevenToolStripMenuItem2.Enabled = False
            EightToolStripMenuItem1.Checked = False
            EightToolStripMenuItem1.Enabled = False
            TwelveToolStripMenuItem2.Checked = True
            TwelveToolStripMenuItem2.Enabled = False
            '--------------------
        End If

        'no inst Type found---
        If T1 = 0 Then
            ' NoStringCount 1 blocks divider removal until a file with a known code is opened. The
            ' items are only unchecked here; they stay disabled because loading the text already
            ' raised TextChanged.
            NoStringCount = 1
            '-----Inst Type not already set, set-----
            InstType = "a"
            btnAltPlay.Visible = False
            btnStop.Visible = False
            '---uncheck all----------------
            FourToolStripMenuItem1.Checked = False
            FiveToolStripMenuItem1.Checked = False
            SixToolStripMenuItem1.Checked = False
            SevenToolStripMenuItem1.Checked = False
            EightToolStripMenuItem.Checked = False
            TwelveToolStripMenuItem1.Checked = False
            SixToolStripMenuItem2.Checked = False
            SevenToolStripMenuItem2.Checked = False
            EightToolStripMenuItem1.Checked = False
            TwelveToolStripMenuItem2.Checked = False
            '--------------------
            TabTextBox.DeselectAll()
            ' MsgBox returns 1 for OK. OK keeps the text open as read-only with saving and editing
            ' menus disabled. Cancel clears the sheet and its file name and leaves.
            ans = MsgBox(msgUnknownTab, MsgBoxStyle.OkCancel)
            If ans = 1 Then
                ' On this path the header row stays in the sheet, because the cut that removes it
                ' runs only for recognised codes.
                FileTitle = GetFileNameWithoutExtension(saveFileName)
                saveFileName = ""
                Me.Text = "Tab Writer - " & FileTitle & " (Read Only)"
                DisableBox = True
                '-----The Save Menus are Disabled Here for Read-Only Only----
                SaveToolStripMenuItem.Enabled = False
                SaveAsToolStripMenuItem.Enabled = False
                EditToolStripMenuItem.Enabled = False
                StringsToolStripMenuItem.Enabled = False
            Else : Me.Text = "Tab Writer - New Tab Writer File" : TabTextBox.Clear() : FileNameLbl.Text = "" : ChangeLbl.Text = "0" : Exit Sub
            End If
            TabTextBox.SelectionStart = 77
        Else
            ' FileNameLbl was just set to the chosen path, so this copies the same path back.
            saveFileName = FileNameLbl.Text
            If saveFileName = "" Then
                FileTitle = ""
            Else
                FileTitle = saveFileName
                ' This drops the last four characters, the extension, and then removes everything
                ' up to each folder separator, a backslash on Windows. "C:\Tabs\song.twf" becomes
                ' "C:\Tabs\song" and then "song".
                s1 = Len(FileTitle) - 4
                FileTitle = Strings.Left(FileTitle, s1)
                ' From here T1 holds a separator position, not the recognised-code flag. InStr
                ' returns 0 when there is none, and comparing with Nothing tests for that 0.
                T1 = 0
                T1 = InStr(FileTitle, IO.Path.DirectorySeparatorChar)
                If T1 = Nothing Then
                Else
                    While T1 > 0
                        ' Right keeps the d1 characters after the separator at position T1, so
                        ' each pass removes one folder level.
                        d1 = Len(FileTitle) - T1
                        ' For C:\Tabs\song the first separator is at position 3, so d1 is 12 - 3 =
                        ' 9 and Right leaves Tabs\song. The next pass finds position 5 and keeps 4
                        ' characters, song, and InStr then returns 0.
                        FileTitle = Strings.Right(FileTitle, d1)
                        T1 = 0
                        T1 = InStr(FileTitle, IO.Path.DirectorySeparatorChar)
                    End While
                End If
            End If 'saveFilename=""
            saveFileName = ""
            Me.Text = "Tab Writer - " & FileTitle
            ' A recognised code clears the flag left by an earlier unknown file, which allows
            ' divider removal again.
            NoStringCount = 0
            TabTextBox.DeselectAll()
            TabTextBox.SelectionStart = 77
            TabTextBox.SelectionLength = 77
            ' The 77 characters at offset 77 are the header row that WriteTabFile inserted.
            ' Cutting them leaves the sheet as it was edited, and the row goes to the clipboard.
            TabTextBox.Cut()
            TabTextBox.SelectionStart = 77
            ' The cut raised TextChanged, so the unchanged mark is set again after it.
            ChangeLbl.Text = "0"
            '---cater for version backward/forward compatibility---
            If FileVersion <> Version Then
                ' A blank or older version field is replaced by Version in VerTextBox, so the next
                ' save writes the current version. Setting ChangeLbl to 1 makes New or Open offer
                ' that save.
                If FileVersion = "   " Or FileVersion < Version Then
                    VerTextBox.Text = Version
                    ChangeLbl.Text = 1
                ElseIf FileVersion > Version Then
                    ' A newer version is kept in VerTextBox, so saving from this build writes the
                    ' same version back instead of lowering it.
                    VerTextBox.Text = FileVersion
                    MsgBox("The tablature sheet you are loading was created in a newer version of Tab Writer.  Consider installing the newest version.", MsgBoxStyle.Information)

                End If
            Else : VerTextBox.Text = FileVersion
            End If
        End If 'T1=0
        ' Clears the scratch path on both the read-only and the recognised paths.
        saveFileName = ""
        Exit Sub
ErrorInCode:
        MsgBox("error in OpenToolStripMenuItem_Click", MsgBoxStyle.Critical)
    End Sub
End Class
