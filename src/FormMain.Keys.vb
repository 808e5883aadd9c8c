Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        'Exits program
        On Error GoTo oops
        Me.Close()
        Exit Sub
oops:
        MsgBox("error in ExitToolStripMenuItem_Click", MsgBoxStyle.Critical)
    End Sub

    Private Sub textBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TabTextBox.KeyDown
        'Checks keydown event for backspace action
        On Error GoTo oops
        Dim A As Single
        Dim ChkString As String
        Dim s As String
        Dim T As Integer

        ' Flags are reset on every key so KeyPress acts only on the key just pressed.
        Backspace = False
        ChkKey = False
        CtrlKey = False
        Delete = False
        Space = False
        KeyType = ""
        CtrlKey = e.Control
        If CtrlKey = True Then
            If e.KeyCode = Keys.X Or e.KeyCode = Keys.C Or e.KeyCode = Keys.V Then
                ChkKey = True
                ' SuppressKeyPress also keeps KeyPress from being raised, so cut, copy and paste
                ' never reach the staff.
                e.SuppressKeyPress = True
            End If
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            ChkKey = True
            e.SuppressKeyPress = True
        End If
        If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Back Then
                KeyType = "BackSpace"
                ChkKey = True
            Else
                e.SuppressKeyPress = True
                ' The key is already suppressed above, so with DisableBox set Delete does nothing.
                If DisableBox = True Then Exit Sub      'Added 4.1.0 to disable processing when disable chkbox is checked 
                A = TabTextBox.SelectionStart
                ' At most 77 characters are read. If no line break falls inside them InStr returns
                ' 0, which the T <= 2 test below also stops on.
                TabTextBox.SelectionLength = 77
                ChkString = TabTextBox.SelectedText
                TabTextBox.DeselectAll()
                TabTextBox.SelectionStart = A
                T = 0
                T = InStr(ChkString, Chr(13))
                If T > 73 Then Exit Sub 'End of the line so stop processing 
                ' T = 0 also lands here, so Delete does nothing when no line break lies within the
                ' window.
                If T <= 2 Then Exit Sub 'beginning of line, so stop processing
                A = TabTextBox.SelectionStart
                TabTextBox.SelectionLength = 1
                ChkString = TabTextBox.SelectedText 'Do we have a barline or the edge of the staff?
                TabTextBox.DeselectAll()
                TabTextBox.SelectionStart = A
                T = 0
                T = InStr(ChkString, "|")
                ' A barline at the cursor is never deleted.
                If T <> 0 Then Exit Sub  'If there is a barline present at the cursor, stop processing
                'move over one character and do a swap with a dash or a space depending on the closest barline
                Dim T1 As Integer
                T1 = 0
                T1 = InStr(ChkString, "-") 'T1 = dash, T = (Chr 13)
                TabTextBox.SelectionStart = A + 1
                TabTextBox.SelectionLength = 77
                ChkString = TabTextBox.SelectedText
                TabTextBox.DeselectAll()
                TabTextBox.SelectionStart = A + 1
                T = 0
                T1 = 80
                T = InStr(ChkString, Chr(13)) 'Next End of the line
                T1 = InStr(ChkString, "|")  'Next Barline
                If T1 <> 0 Then 'Is there a barline in front of us?
                    If T1 < T Then 'Is the Barline in front of us?
                        ' With a barline T1 characters past the cursor, this copies the T1 - 1
                        ' characters before it, and the added "-" makes s exactly T1 long. Pasting
                        ' at the cursor shifts them left one and the barline stays put. For
                        ' example, A = 10 and T1 = 5 copies 11-14 and writes them plus "-" over
                        ' 10-14.
                        TabTextBox.SelectionLength = T1 - 1
                        s = TabTextBox.SelectedText
                        s = s & "-"
                    Else 'Barline is beyond the end of the line
                        ' T - 2 stops one character short of the line break, so the last character
                        ' before it keeps its place and the line length is unchanged.
                        TabTextBox.SelectionLength = T - 2
                        s = TabTextBox.SelectedText
                        s = s & " "
                    End If
                Else 'If No barline
                    TabTextBox.SelectionLength = T - 2
                    s = TabTextBox.SelectedText
                    s = s & " "
                End If
                ' Every shift goes through the clipboard, so whatever the user had copied is
                ' replaced by s.
                Clipboard.SetText(s)
                TabTextBox.SelectionStart = A
                ' Selecting exactly Len(s) characters makes the paste overwrite instead of insert,
                ' which is what keeps each staff line the same length.
                TabTextBox.SelectionLength = Len(s)
                TabTextBox.Paste()
                TabTextBox.SelectionStart = A
            End If
        End If

        If e.KeyCode = Keys.Space Then
            KeyType = "Space"
            ChkKey = True
        End If
        ' With DisableBox set every key, Backspace included, is suppressed and KeyPress is not
        ' raised.
        If DisableBox = True Then
            ChkKey = True
            e.SuppressKeyPress = True
        End If

        Exit Sub
oops:
        MsgBox("error in textBox1_KeyDown", MsgBoxStyle.Critical)
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TabTextBox.KeyPress
        'To prevent a Ding type noise newer windows computers make at the end of a line or the end of the max length of a multiline box, we override it
        'by using the keypress sub routine to set handled to true when the control key has paused on the windows keydown sub and set the cursor back to where it should be to prevent movement
        On Error GoTo oops
        Dim A As Single
        Dim ChkString As String
        Dim s As String
        Dim T As Integer
        Dim AddOne As Integer
        Dim cr As Integer

        ' Backspace and Space set ChkKey without SuppressKeyPress, so this stops the box's own
        ' deletion or insertion and the cases below make the edit instead. Keys given
        ' SuppressKeyPress in KeyDown never raise this event.
        If ChkKey = True Then e.Handled = True 'Prevents Cntrl Delete, Tab, CR, Cntrl X (Added 30 SEP 2014)

        Select Case KeyType
            Case "Space"
                A = TabTextBox.SelectionStart
                TabTextBox.SelectionLength = 1
                ChkString = TabTextBox.SelectedText
                TabTextBox.DeselectAll()
                TabTextBox.SelectionStart = A
                T = 0
                T = InStr(ChkString, "|")
                If T = 0 Then
                    'move over one space
                    A = TabTextBox.SelectionStart + 1
                    TabTextBox.SelectionStart = A
                    TabTextBox.SelectionLength = 77
                    ChkString = TabTextBox.SelectedText
                    TabTextBox.DeselectAll()
                    TabTextBox.SelectionStart = A
                    cr = 0
                    cr = InStr(ChkString, Chr(13))
                    ' Near the line end nothing is inserted. The cursor moves on cr - 73 places,
                    ' so cr = 75 moves it two.
                    If cr > 73 Then
                        AddOne = cr - 73
                        A = A + AddOne
                        TabTextBox.SelectionStart = A
                        e.Handled = True
                        Exit Sub 'End of the line, so stop processing
                    ElseIf cr <= 1 Then
                        AddOne = cr + 4
                        A = A + AddOne
                        TabTextBox.SelectionStart = A
                        e.Handled = True
                        Exit Sub 'end of the line, so stop processing
                    Else
                        A = TabTextBox.SelectionStart
                        TabTextBox.SelectionStart = A - 1
                        TabTextBox.SelectionLength = 77
                        ChkString = TabTextBox.SelectedText
                        TabTextBox.DeselectAll()
                        TabTextBox.SelectionStart = A - 1
                        Dim T1 As Integer
                        T1 = 0
                        cr = 0
                        cr = InStr(ChkString, Chr(13))
                        T1 = InStr(ChkString, "|")
                        If T1 <> 0 Then 'Is there a barline in front of us?
                            If T1 < cr Then 'Is the Barline in front of us?
                                ' This window starts at the original cursor, one left of the one
                                ' read above. T1 - 2 characters behind a leading "-" give T1 - 1,
                                ' so the text moves right one, the character just before the
                                ' barline is dropped and the barline keeps its place.
                                TabTextBox.SelectionLength = T1 - 2
                                s = TabTextBox.SelectedText
                                s = "-" & s
                            Else 'Barline is beyond the end of the line
                                TabTextBox.SelectionLength = cr - 2
                                s = TabTextBox.SelectedText
                                s = " " & s
                            End If
                        Else
                            TabTextBox.SelectionLength = cr - 2
                            s = TabTextBox.SelectedText
                            s = " " & s
                        End If
                        Clipboard.SetText(s)
                        TabTextBox.SelectionStart = A - 1
                        TabTextBox.SelectionLength = Len(s)
                        TabTextBox.Paste()
                        TabTextBox.SelectionStart = A
                        Exit Select   'Handle the normal moving to the right 
                    End If
                Else
                    ' A barline at the cursor is never pushed. The space only steps over it.
                    TabTextBox.SelectionStart = A + 1
                    Exit Select  'non textbox character movement from Barline
                End If
            Case "BackSpace"
                A = TabTextBox.SelectionStart
                ' Backspace within the first three characters only puts the cursor at 3.
                If A < 4 Then TabTextBox.SelectionStart = 3 : Exit Sub 'existing vbCr at cursor position 1, exit sub - rest of line taken care of in keydown
                TabTextBox.SelectionStart = A - 1
                TabTextBox.SelectionLength = 1
                ChkString = TabTextBox.SelectedText
                TabTextBox.DeselectAll()
                TabTextBox.SelectionStart = A
                T = 0
                T = InStr(ChkString, "|")
                If T <> 0 Then
                    TabTextBox.SelectionStart = A
                    TabTextBox.DeselectAll()
                    TabTextBox.SelectionLength = 77
                    ChkString = TabTextBox.SelectedText
                    TabTextBox.DeselectAll()
                    TabTextBox.SelectionStart = A
                    Dim cr4 As Integer
                    cr4 = 0
                    cr4 = InStr(ChkString, Chr(13))
                    ' A barline just left of the cursor is stepped over, not deleted, as long as
                    ' the line break is 4 to 72 characters ahead.
                    If cr4 >= 4 And cr4 <= 72 Then
                        TabTextBox.SelectionStart = A - 1
                        Exit Select
                    End If
                End If
                TabTextBox.SelectionStart = A  'Reset after test for barline adjacency
                TabTextBox.DeselectAll()
                TabTextBox.SelectionLength = 77
                ChkString = TabTextBox.SelectedText
                TabTextBox.DeselectAll()
                TabTextBox.SelectionStart = A
                Dim cr5 As Integer
                cr5 = 0
                cr5 = InStr(ChkString, Chr(13))
                ' cr5 = 73 leaves the cursor in place and larger values move it right by cr5 - 73.
                ' Nothing is deleted.
                If cr5 > 72 Then
                    AddOne = cr5 - 73
                    A = A + AddOne
                    TabTextBox.SelectionStart = A
                    e.Handled = True
                    Exit Select 'End of the line
                ElseIf cr5 < 2 Then
                    AddOne = cr5 - 2
                    A = A + AddOne
                    TabTextBox.SelectionStart = A
                    e.Handled = True
                    Exit Select 'end of the line
                Else
                    A = TabTextBox.SelectionStart
                    TabTextBox.SelectionLength = 77
                    ChkString = TabTextBox.SelectedText
                    TabTextBox.DeselectAll()
                    TabTextBox.SelectionStart = A
                    cr = 0
                    Dim T1 As Integer
                    T1 = 0
                    cr = InStr(ChkString, Chr(13))
                    T1 = InStr(ChkString, "|")
                    If T1 <> 0 Then 'Is there a barline in front of us?
                        If T1 < cr Then 'Is the Barline in front of us?
                            ' This is the same shift as Delete in KeyDown, but pasted one place
                            ' left of the cursor, so the character before the cursor is the one
                            ' removed.
                            TabTextBox.SelectionLength = T1 - 1
                            s = TabTextBox.SelectedText
                            s = s & "-"
                        Else 'Barline is beyond the end of the line
                            TabTextBox.SelectionLength = cr - 2
                            s = TabTextBox.SelectedText
                            s = s & " "
                        End If
                    Else
                        TabTextBox.SelectionLength = cr - 2
                        s = TabTextBox.SelectedText
                        s = s & " "
                    End If
                    Clipboard.SetText(s)
                    TabTextBox.SelectionStart = A - 1
                    TabTextBox.SelectionLength = Len(s)
                    TabTextBox.Paste()
                    TabTextBox.SelectionStart = A - 1
                    Exit Select  'Handle backspace left movement  
                End If

            Case Else   'At least for the inital conversion case worked with (printables for now)
                A = TabTextBox.SelectionStart
                TabTextBox.SelectionStart = A
                TabTextBox.SelectionLength = 1
                ChkString = TabTextBox.SelectedText
                TabTextBox.DeselectAll()
                TabTextBox.SelectionStart = A
                T = 0
                T = InStr(ChkString, "|")
                ' A barline at the cursor is skipped, so a typed key lands after it and never
                ' replaces it.
                If T <> 0 Then
                    TabTextBox.SelectionStart = A + 1   'Handle barline adjacency skip for normal movement to right
                End If
                A = TabTextBox.SelectionStart
                TabTextBox.SelectionLength = 77
                ChkString = TabTextBox.SelectedText
                TabTextBox.DeselectAll()
                TabTextBox.SelectionStart = A
                Dim cr6 As Integer
                cr6 = 0
                cr6 = InStr(ChkString, Chr(13))
                ' Past this point the key is swallowed and the cursor moves on cr6 - 73 places.
                If cr6 > 73 Then
                    AddOne = cr6 - 73
                    A = A + AddOne
                    TabTextBox.SelectionStart = A
                    e.Handled = True
                    Exit Select 'End of the line
                ElseIf cr6 < 3 Then
                    AddOne = cr6 + 4
                    A = A + AddOne
                    TabTextBox.SelectionStart = A
                    e.Handled = True
                    Exit Select 'end of the line
                End If
                ' Selecting the next character makes the typed key overwrite it rather than
                ' insert, so the line keeps its length.
                TabTextBox.SelectionLength = 1 'Handle the normal processing a character for any key pressed
        End Select

        Exit Sub
oops:
        MsgBox("error in TextBox1_KeyPress", MsgBoxStyle.Critical)
    End Sub


    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        'Saves the current file.  Default save a copy is the same as save so nothing to do in that regard 
        On Error GoTo oops
        If Upgrade = 0 Then
            SaveFile()
            GoTo Type1
        End If
        ' Saving only happens when Upgrade or NoStringCount is 0. Otherwise msgUpgradeNeedsStrings is
        ' shown and nothing is saved or retitled.
        If NoStringCount = 0 Then
            SaveFile()
            GoTo Type1
        End If
        MsgBox(msgUpgradeNeedsStrings, MsgBoxStyle.Information)
        Exit Sub
Type1:
        If Upgrade = 1 Then
            MsgBox(msgUpgraded, MsgBoxStyle.Information)
            ' Clearing Upgrade means msgUpgraded shows after one save only.
            Upgrade = 0
        End If
        saveFileName = FileNameLbl.Text
        ' An empty label gives the new-file title and skips the trimming below.
        If saveFileName = "" Then
            FileTitle = ""
            Me.Text = "Tab Writer - New Tab Writer File"
            Exit Sub
        Else
            FileTitle = saveFileName
        End If
        Dim ii As Integer
        ii = Len(FileTitle)
        ' Drops the last four characters, so "C:\Tabs\song.twf" becomes "C:\Tabs\song".
        ii = ii - 4
        FileTitle = Strings.Left(FileTitle, ii)
        ' This reuses the form-level T1, not the locals of the key handlers.
        T1 = 0
        T1 = InStr(FileTitle, IO.Path.DirectorySeparatorChar)
        If T1 <> 0 Then
            ' Each pass drops everything up to the first folder separator, so "C:\Tabs\song" becomes
            ' "Tabs\song" and then "song".
            Do
                ii = Len(FileTitle)
                ii = ii - T1
                FileTitle = Strings.Right(FileTitle, ii)
                T1 = 0
                T1 = InStr(FileTitle, IO.Path.DirectorySeparatorChar)
            Loop Until T1 = 0
        End If
        Me.Text = "Tab Writer - " & FileTitle

        Exit Sub
oops:
        MsgBox("error in SaveToolStripMenuItem_Click", MsgBoxStyle.Critical)
    End Sub

End Class
