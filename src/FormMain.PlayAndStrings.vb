' Plays a tab staff held in TabTextBox and handles the instrument menu and blank-line insertion.
' Play reads the tab one column at a time from PositionStart until currentPos reaches MovingZ. In
' each column it looks down the rows, which sit 77 characters apart, for the first fret number,
' and hands each fret from 0 to 24 to GetOpenNote and PlayNote through the shared fretnumber and
' StringNumber fields. RepeatCheck runs first and reads a one- or two-digit count from the row
' above the staff to set how many passes Play makes. The stop button sets StopPlaying, which Play
' polls after Application.DoEvents on each column. Each instrument menu handler writes a
' string-count code and InstType and unchecks the other nine items, and AddWhiteSpace pastes
' copies of LineTextBox only onto a line with no staff characters.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    '''''''''''''''''''''''''''''''''''''''''''variables for read input

    '''''''''''''''''''''''''''''''''''''''''''variables for recognizing notes on a screen

    Private Sub Play()

        On Error GoTo Err_Play

        ' basePos plus offset gives the current column's position on the top row, so PositionStart
        ' can move down the rows without losing the column. currentPos counts the columns consumed
        ' and is compared with MovingZ.
        Dim currentPos, startPos, basePos, lineIndex As Single
        Dim offset As Single = 0
        ' fret is reset to 100 after every column, and any value above 24 means no note was found,
        ' so the column stays silent.
        Dim fret As Single = 100

        ' startPos is captured before RepeatCheck runs, because RepeatCheck moves PositionStart up
        ' one row (77 back) to read the count. Each pass restores PositionStart from startPos.
        currentPos = PositionStart
        startPos = PositionStart
        basePos = PositionStart
        offset = 0
        StringNumber = 1
        RepeatCheck()
        NumberOfRepeats = Repeats

        ' Each repeat replays the same span, so with Repeats at 3 the columns from startPos up to
        ' MovingZ are played three times.
        For Repeatstart = 1 To NumberOfRepeats
            PositionStart = CInt(startPos)
            offset = 0
            currentPos = startPos
            basePos = startPos

            Do Until currentPos = MovingZ
                PositionStart = CInt(basePos + offset)
                StringNumber = 1
                TabTextBox.SelectionStart = PositionStart
                TabTextBox.SelectionLength = 1
                SelectedItem = TabTextBox.SelectedText
                TabTextBox.DeselectAll()
                CheckB()

                ' Walks down the column while it sees a dash, stopping at the first other
                ' character or when StringNumber reaches numofstrings. With six strings at most
                ' rows 1 to 6 are read, so only the topmost fretted string in a column sounds, and
                ' StringNumber is left at the row where the scan stopped.
                Do While SelectedItem = "-" And StringNumber < numofstrings
                    PositionStart = PositionStart + 77
                    TabTextBox.SelectionStart = PositionStart
                    TabTextBox.SelectionLength = 1
                    SelectedItem = TabTextBox.SelectedText
                    TabTextBox.DeselectAll()
                    CheckB()
                    StringNumber += 1
                Loop

                ' A bar or an all-dash column leaves fret at 100. Any other character goes through
                ' CSng, so a non-numeric character raises an error that jumps to Err_Play and ends
                ' playback.
                If SelectedItem <> "-" And SelectedItem <> "|" Then
                    fret = CSng(SelectedItem)
                    TabTextBox.SelectionStart = PositionStart + 1
                    TabTextBox.SelectionLength = 1
                    SelectedItem = TabTextBox.SelectedText
                    CheckB()
                    ' When the next character is also neither dash nor bar, both characters are
                    ' read as one fret and the counters advance an extra step, so the second digit
                    ' is not played on its own. For "12", fret becomes 12 and offset moves 2 in
                    ' all.
                    If SelectedItem <> "-" And SelectedItem <> "|" Then
                        TabTextBox.SelectionStart = PositionStart
                        TabTextBox.SelectionLength = 2
                        SelectedItem = TabTextBox.SelectedText
                        fret = CSng(SelectedItem)
                        offset += 1
                        currentPos += 1
                    End If
                End If

                offset += 1
                currentPos += 1
                ' DoEvents lets the stop button's MouseDown run during playback. The stop test
                ' comes before the note is played, so the column on which the stop is seen stays
                ' silent.
                Application.DoEvents()

                If StopPlaying = 1 Then
                    ' A stopped run exits here without moving CursorLocation.
                    PositionEnd = True
                    Exit Sub
                End If

                ' A fret above 24, including the 100 that means no note, plays nothing. Otherwise
                ' fretnumber gets the fret as text before GetOpenNote and PlayNote are called,
                ' with StringNumber still holding the row the scan stopped on.
                If fret > 24 Then
                Else
                    fretnumber = CStr(fret)
                    GetOpenNote()
                    PlayNote()
                End If
                fret = 100
            Loop
        Next

        ' After a full run the cursor is set numofstrings rows below PositionHolder. With six
        ' strings and PositionHolder at 10, that is 10 + 6 × 77 = 472.
        PositionStart = PositionHolder
        For lineIndex = 1 To numofstrings
            PositionStart = PositionStart + 77
        Next
        CursorLocation = PositionStart

        Exit Sub

Err_Play:
        MsgBox("error in Play", MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Sets Repeats from a count written on the row just above the start column, defaulting to 1.
    ''' After each CheckA call, Num is tested as the numeric flag for the text just read into
    ''' RepeatTest.
    ''' </summary>
    Private Sub RepeatCheck()

        On Error GoTo Err_RepeatCheck

        Repeats = 1
        RepeatTest = ""
        ' PositionStart is left one row up when this returns, and Play restores it from its own
        ' saved start.
        PositionStart = PositionStart - 77
        TabTextBox.SelectionStart = PositionStart
        TabTextBox.SelectionLength = 1
        RepeatTest = TabTextBox.SelectedText
        TabTextBox.DeselectAll()
        CheckA()

        ' An empty read, as past the end of the text, leaves Repeats at 1.
        If RepeatTest <> "" Then
            ' A non-numeric first character shifts the count one column right. For "x3" Repeats
            ' becomes 3, and for "x12" the two characters after the first give 12.
            If Not Num Then
                TabTextBox.SelectionStart = PositionStart + 1
                TabTextBox.SelectionLength = 1
                RepeatTest = TabTextBox.SelectedText
                TabTextBox.DeselectAll()
                CheckA()
                If RepeatTest <> "" And Num Then
                    Repeats = CSng(RepeatTest)
                    TabTextBox.SelectionStart = PositionStart + 2
                    TabTextBox.SelectionLength = 1
                    RepeatTest = TabTextBox.SelectedText
                    TabTextBox.DeselectAll()
                    CheckA()
                    If RepeatTest <> "" And Num Then
                        TabTextBox.SelectionStart = PositionStart + 1
                        TabTextBox.SelectionLength = 2
                        Repeats = CSng(TabTextBox.SelectedText)
                        TabTextBox.DeselectAll()
                    End If
                End If
            Else
                ' A numeric first character is the count, and if the next character is numeric too
                ' both are read, so "12" gives 12 rather than 1.
                Repeats = CSng(RepeatTest)
                TabTextBox.SelectionStart = PositionStart + 1
                TabTextBox.SelectionLength = 1
                RepeatTest = TabTextBox.SelectedText
                TabTextBox.DeselectAll()
                CheckA()
                If RepeatTest <> "" And Num Then
                    TabTextBox.SelectionStart = PositionStart
                    TabTextBox.SelectionLength = 2
                    Repeats = CSng(TabTextBox.SelectedText)
                    TabTextBox.DeselectAll()
                End If
            End If
        End If

        ' A count of 0 is raised to 1 so Play makes at least one pass.
        If Repeats < 1 Then
            Repeats = 1
        End If

        Exit Sub

Err_RepeatCheck:
        MsgBox("error in RepeatCheck", MsgBoxStyle.Critical)

    End Sub

    Private Sub btnStop_Mouse_Down(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.MouseDown
        ' Play sees this flag only after its next DoEvents call. Nothing here clears it.
        StopPlaying = 1
    End Sub

    'By selecting which ever instrument type in the menu instrument type it will change the Textbox for the amount of strings

    Private Sub FourToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FourToolStripMenuItem1.Click

        On Error GoTo Err_FourToolStripMenuItem1_Click

        ' Writes the string-count code to both the label and the text box, sets InstType to "B",
        ' and resets NoStringCount to 0 and ChangeLbl to "1". Every instrument handler below sets
        ' the same fields in the same way.
        StringsLbl.Text = "4B"
        StringNumTextBox.Text = "4B"
        InstType = "B"
        NoStringCount = 0
        ChangeLbl.Text = "1"

        'Unchecks the boxes of the instruments that are not selected
        FiveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem1.Checked = False
        SevenToolStripMenuItem1.Checked = False
        EightToolStripMenuItem.Checked = False
        TwelveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem2.Checked = False
        SevenToolStripMenuItem2.Checked = False
        EightToolStripMenuItem1.Checked = False
        TwelveToolStripMenuItem2.Checked = False

        Exit Sub

Err_FourToolStripMenuItem1_Click:
        MsgBox("error in FourToolStripMenuItem1_Click", MsgBoxStyle.Critical)


    End Sub

    'By selecting which ever instrument type in the menu instrument type it will change the Textbox for the amount of strings

    Private Sub FiveToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FiveToolStripMenuItem1.Click

        On Error GoTo Err_FiveToolStripMenuItem1_Click

        StringsLbl.Text = "5B"
        StringNumTextBox.Text = "5B"

        InstType = "B"
        NoStringCount = 0
        ChangeLbl.Text = "1"
        ' Like the other handlers, this unchecks the remaining nine instrument items, so no other
        ' instrument stays checked.
        FourToolStripMenuItem1.Checked = False
        SixToolStripMenuItem1.Checked = False
        SevenToolStripMenuItem1.Checked = False
        EightToolStripMenuItem.Checked = False
        TwelveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem2.Checked = False
        SevenToolStripMenuItem2.Checked = False
        EightToolStripMenuItem1.Checked = False
        TwelveToolStripMenuItem2.Checked = False

        Exit Sub

Err_FiveToolStripMenuItem1_Click:
        MsgBox("error in FiveToolStripMenuItem1_Click", MsgBoxStyle.Critical)

    End Sub

    'By selecting which ever instrument type in the menu instrument type it will change the Textbox for the amount of strings

    Private Sub SixToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SixToolStripMenuItem1.Click

        On Error GoTo Err_SixToolStripMenuItem1_Click

        ' Six strings of the "B" type; SixToolStripMenuItem2 sets the "G" counterpart, "6G".
        StringsLbl.Text = "6B"
        StringNumTextBox.Text = "6B"
        InstType = "B"
        NoStringCount = 0
        ChangeLbl.Text = "1"
        FourToolStripMenuItem1.Checked = False
        FiveToolStripMenuItem1.Checked = False
        SevenToolStripMenuItem1.Checked = False
        EightToolStripMenuItem.Checked = False
        TwelveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem2.Checked = False
        SevenToolStripMenuItem2.Checked = False
        EightToolStripMenuItem1.Checked = False
        TwelveToolStripMenuItem2.Checked = False

        Exit Sub

Err_SixToolStripMenuItem1_Click:
        MsgBox("error in SixToolStripMenuItem1_Click", MsgBoxStyle.Critical)
    End Sub

    Private Sub SevenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SevenToolStripMenuItem1.Click

        On Error GoTo Err_SevenToolStripMenuItem1_Click


        ' Seven strings of the "B" type; SevenToolStripMenuItem2 sets "7G".
        StringsLbl.Text = "7B"
        StringNumTextBox.Text = "7B"
        InstType = "B"
        NoStringCount = 0
        ChangeLbl.Text = "1"
        FourToolStripMenuItem1.Checked = False
        FiveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem1.Checked = False
        EightToolStripMenuItem.Checked = False
        TwelveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem2.Checked = False
        SevenToolStripMenuItem2.Checked = False
        EightToolStripMenuItem1.Checked = False
        TwelveToolStripMenuItem2.Checked = False
        Exit Sub

Err_SevenToolStripMenuItem1_Click:
        MsgBox("error in SevenToolStripMenuItem1_Click", MsgBoxStyle.Critical)
    End Sub

    'By selecting which ever instrument type in the menu instrument type it will change the Textbox for the amount of strings

    Private Sub EightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EightToolStripMenuItem.Click

        On Error GoTo Err_EightToolStripMenuItem_Click


        ' This item sets the "G" type with code "8G", while EightToolStripMenuItem1 sets "8B".
        StringsLbl.Text = "8G"
        StringNumTextBox.Text = "8G"
        InstType = "G"
        NoStringCount = 0
        ChangeLbl.Text = "1"
        FourToolStripMenuItem1.Checked = False
        FiveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem1.Checked = False
        SevenToolStripMenuItem1.Checked = False
        TwelveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem2.Checked = False
        SevenToolStripMenuItem2.Checked = False
        EightToolStripMenuItem1.Checked = False
        TwelveToolStripMenuItem2.Checked = False
        Exit Sub

Err_EightToolStripMenuItem_Click:
        MsgBox("error in EightToolStripMenuItem_Click", MsgBoxStyle.Critical)

    End Sub

    'By selecting which ever instrument type in the menu instrument type it will change the Textbox for the amount of strings

    Private Sub TwelveToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TwelveToolStripMenuItem1.Click
        On Error GoTo Err_TwelveToolStripMenuItem1_Click


        ' The twelve-string items write an "X" code, "XG" here and "XB" in
        ' TwelveToolStripMenuItem2.
        StringsLbl.Text = "XG"
        StringNumTextBox.Text = "XG"
        InstType = "G"
        NoStringCount = 0
        ChangeLbl.Text = "1"
        FourToolStripMenuItem1.Checked = False
        FiveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem1.Checked = False
        SevenToolStripMenuItem1.Checked = False
        EightToolStripMenuItem.Checked = False
        TwelveToolStripMenuItem2.Checked = False
        SixToolStripMenuItem2.Checked = False
        SevenToolStripMenuItem2.Checked = False
        EightToolStripMenuItem1.Checked = False

        Exit Sub

Err_TwelveToolStripMenuItem1_Click:
        MsgBox("error in TwelveToolStripMenuItem1_Click", MsgBoxStyle.Critical)
    End Sub

    'By selecting which ever instrument type in the menu instrument type it will change the Textbox for the amount of strings

    Private Sub SixToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SixToolStripMenuItem2.Click
        On Error GoTo Err_SixToolStripMenuItem2_Click


        ' Six strings of the "G" type; its "B" counterpart is SixToolStripMenuItem1.
        StringsLbl.Text = "6G"
        StringNumTextBox.Text = "6G"
        InstType = "G"
        NoStringCount = 0
        ChangeLbl.Text = "1"
        FourToolStripMenuItem1.Checked = False
        FiveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem1.Checked = False
        SevenToolStripMenuItem1.Checked = False
        EightToolStripMenuItem.Checked = False
        TwelveToolStripMenuItem1.Checked = False
        SevenToolStripMenuItem2.Checked = False
        EightToolStripMenuItem1.Checked = False
        TwelveToolStripMenuItem2.Checked = False
        Exit Sub

Err_SixToolStripMenuItem2_Click:
        MsgBox("error in SixToolStripMenuItem2_Click", MsgBoxStyle.Critical)
    End Sub
    'By selecting which ever instrument type in the menu instrument type it will change the Textbox for the amount of strings
    Private Sub SevenToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SevenToolStripMenuItem2.Click

        On Error GoTo Err_SevenToolStripMenuItem2_Click


        ' Seven strings of the "G" type; its "B" counterpart is SevenToolStripMenuItem1.
        StringsLbl.Text = "7G"
        StringNumTextBox.Text = "7G"
        InstType = "G"
        NoStringCount = 0
        ChangeLbl.Text = "1"
        FourToolStripMenuItem1.Checked = False
        FiveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem1.Checked = False
        SevenToolStripMenuItem1.Checked = False
        EightToolStripMenuItem.Checked = False
        TwelveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem2.Checked = False
        EightToolStripMenuItem1.Checked = False
        TwelveToolStripMenuItem2.Checked = False
        Exit Sub

Err_SevenToolStripMenuItem2_Click:
        MsgBox("error in SevenToolStripMenuItem2_Click", MsgBoxStyle.Critical)
    End Sub

    'By selecting which ever instrument type in the menu instrument type it will change the Textbox for the amount of strings
    Private Sub EightToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EightToolStripMenuItem1.Click
        On Error GoTo Err_EightToolStripMenuItem1_Click
        ' Eight strings of the "B" type, the counterpart of EightToolStripMenuItem's "8G".
        StringsLbl.Text = "8B"
        StringNumTextBox.Text = "8B"
        InstType = "B"
        NoStringCount = 0
        ChangeLbl.Text = "1"
        FourToolStripMenuItem1.Checked = False
        FiveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem1.Checked = False
        SevenToolStripMenuItem1.Checked = False
        EightToolStripMenuItem.Checked = False
        TwelveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem2.Checked = False
        SevenToolStripMenuItem2.Checked = False
        TwelveToolStripMenuItem2.Checked = False
        Exit Sub

Err_EightToolStripMenuItem1_Click:
        MsgBox("error in EightToolStripMenuItem1_Click", MsgBoxStyle.Critical)

    End Sub

    'By selecting which ever instrument type in the menu instrument type it will change the Textbox for the amount of strings
    Private Sub TwelveToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TwelveToolStripMenuItem2.Click
        On Error GoTo Err_TwelveToolStripMenuItem2_Click
        ' Twelve strings of the "B" type, the counterpart of TwelveToolStripMenuItem1's "XG".
        StringsLbl.Text = "XB"
        StringNumTextBox.Text = "XB"
        InstType = "B"
        NoStringCount = 0
        ChangeLbl.Text = "1"
        FourToolStripMenuItem1.Checked = False
        FiveToolStripMenuItem1.Checked = False
        SixToolStripMenuItem1.Checked = False
        SevenToolStripMenuItem1.Checked = False
        EightToolStripMenuItem.Checked = False
        SixToolStripMenuItem2.Checked = False
        SevenToolStripMenuItem2.Checked = False
        EightToolStripMenuItem1.Checked = False
        TwelveToolStripMenuItem1.Checked = False

        Exit Sub

Err_TwelveToolStripMenuItem2_Click:
        MsgBox("error in TwelveToolStripMenuItem2_Click", MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Inserts a user-given number of copies of LineTextBox's text at the start of the caret's
    ''' line, but only if that line holds no staff characters.
    ''' </summary>
    Private Sub AddWhiteSpaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddWhiteSpaceToolStripMenuItem.Click

        On Error GoTo Err_AddWhiteSpaceToolStripMenuItem_Click

        Dim barPos As Integer = 0
        Dim dashPos As Integer = 0
        Dim inputText As String = ""

        ' A cancelled or empty prompt returns "" and exits without any change.
        inputText = InputBox("Enter the Number of Blank Lines to Add")
        If inputText = "" Then
            Exit Sub
        End If

        If IsNumeric(inputText) Then
            Dim returnPos As Single
            Dim count As Integer
            Dim lineText As String
            Dim startPos As Integer = TabTextBox.SelectionStart

            ' Looks 75 characters ahead for the line's carriage return to find how far the caret
            ' is from the line start. With the caret at column 10, vbCr is the 66th character,
            ' count is 76 − 66 = 10, and the caret moves back 10. At column 0 the break lies past
            ' the 75 characters, InStr returns 0, and the caret stays.
            TabTextBox.SelectionLength = 75
            lineText = TabTextBox.SelectedText
            TabTextBox.DeselectAll()
            returnPos = InStr(lineText, vbCr)
            If returnPos <> 0 Then
                count = CInt(76 - returnPos)
                startPos = startPos - count
                TabTextBox.SelectionStart = startPos
            End If

            ' Reads the whole 77-character row, line break included. A "|" or "-" anywhere in it
            ' marks a staff line, and the insert is refused.
            TabTextBox.SelectionLength = 77
            lineText = TabTextBox.SelectedText
            TabTextBox.DeselectAll()
            barPos = InStr(lineText, "|")
            dashPos = InStr(lineText, "-")

            If barPos = 0 And dashPos = 0 Then
                ' LineTextBox's text is copied to the clipboard, replacing what was there, and
                ' pasted once per requested line at the caret. CInt rounds, so "2.6" pastes three
                ' times, while 0 or a negative count pastes nothing.
                LineTextBox.DeselectAll()
                LineTextBox.SelectAll()
                LineTextBox.Copy()
                For count = 1 To CInt(inputText)
                    TabTextBox.Paste()
                Next
            Else
                ' The caret's line is part of the staff, so nothing is inserted.
                MsgBox(msgAddStaffLine, MsgBoxStyle.Information)
            End If
        Else
            ' Non-numeric input is rejected without touching the text.
            MsgBox(msgNotANumber, MsgBoxStyle.Information)
        End If

        Exit Sub

Err_AddWhiteSpaceToolStripMenuItem_Click:
        MsgBox("error in AddWhiteSpaceToolStripMenuItem_Click", MsgBoxStyle.Critical)

    End Sub

End Class
