Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves under a new name and shows the name without folder and extension in the title bar.
    ''' While Upgrade is 1 it saves only when NoStringCount is 0, and a successful save clears
    ''' Upgrade.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click

        'GIVES THE USER THE OPPORTUNITY TO SAVE THE EXISTING FILE UNDER A NEW NAME

        On Error GoTo ErrorInCode
        Dim REALTITLE As String
        Dim LoopCounter As Integer

        REALTITLE = FileNameLbl.Text   'keeps the current file name in case the user cancels

        If Upgrade = 0 Then    'UPGRADE LINE always avail so set to 0 so dont save incorrect file 
            SaveFileAs()
        Else

            If NoStringCount = 0 Then           'NoStringCount = empty so can save
                SaveFileAs()
            Else
                MsgBox(msgUpgradeNeedsStrings, MsgBoxStyle.Information)   'msg box
                Exit Sub
            End If

        End If

        ' An empty FileNameLbl after SaveFileAs is taken as a cancelled dialog. A pending upgrade
        ' then stays pending and the previous name is put back.
        If FileNameLbl.Text = "" Then  'ASSUMMES CANCEL BUTTON PUSHED
            If Upgrade = 1 Then   'DOES NOT UPGRADE IF CANCEL PUSHED AT SAVE AS
                MsgBox(msgNotUpgraded, MsgBoxStyle.Information)
            End If
            FileNameLbl.Text = REALTITLE  'unchanges the name of the file as user cancelled this save
        Else
            If Upgrade = 1 Then  'UPGRADE SUCCESSFUL
                MsgBox(msgUpgradedNewName, MsgBoxStyle.Information)
                Upgrade = 0
            End If
            REALTITLE = FileNameLbl.Text  'title = correct new file name
        End If

        'TAKES AWAY PATH FROM TITLE STARTS HERE

        If REALTITLE = "" Then   'IF FILE HAS NOT BEEN SAVED YET
            FileTitle = ""
        Else
            FileTitle = REALTITLE

            ' Drops the last four characters, the extension. Example: "C:\Tabs\song.twf" (16
            ' characters) becomes "C:\Tabs\song". A name shorter than four characters makes the
            ' length negative and goes to the error handler.
            LoopCounter = Len(FileTitle) - 4    'takes off the .twf from end of file name
            FileTitle = Strings.Left(FileTitle, LoopCounter)

            Dim x As Integer
            x = 0

            x = InStr(FileTitle, IO.Path.DirectorySeparatorChar)   'finds the path

            If Not x = 0 Then
                ' Each pass keeps only the text after the first folder separator. Example:
                ' "C:\Tabs\song" has x = 3, leaving "Tabs\song", then x = 5, leaving "song".
                Do
                    LoopCounter = Len(FileTitle) - x
                    FileTitle = Strings.Right(FileTitle, LoopCounter)   'removes the path

                    x = 0
                    x = InStr(FileTitle, IO.Path.DirectorySeparatorChar)

                Loop While Not x = 0   'loop continues until no more slashes in filetitle 

            End If
        End If

        If FileTitle = "" Then   'IF FILE HAS NOT BEEN SAVED YET
            Me.Text = "Tab Writer - New Tab Writer File"

        Else
            Me.Text = "Tab Writer - " & FileTitle

        End If

        Exit Sub

ErrorInCode:                                                    'MSG BOX ERROR
        MsgBox("error in SaveAsToolStripMenuItem_Click", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Removes the line at the cursor only if it holds no bar and no dash. Lines are 77 characters,
    ''' 75 of content plus CR LF.
    ''' </summary>
    Private Sub RemoveLineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveLineToolStripMenuItem.Click

        On Error GoTo ErrorInCode
        '-------------------------------------------------------------------------------------------------------------
        'PURPOSE = SCANS A LINE FOR MUSICAL NOTES AND ONLY CONTINUES ON IF NO NOTES FOUND anywhere in line - NO POINT REMOVING NOTES
        '-------------------------------------------------------------------------------------------------------------

        Dim BarPosition As Integer = 0
        Dim DashPosition As Integer = 0  'used to check for notes in line
        Dim CrPosition As Single
        Dim i As Integer
        Dim ScanText As String
        Dim CursLoc As Integer = TabTextBox.SelectionStart   'Assign cursor location to a variable

        ' A cursor within the first 75 characters has no line above it, so nothing is removed.
        If CursLoc <= 75 Then                                   'EXIT SUB IF THERE IS NO LINE ABOVE CHECKED LINE
            MsgBox(msgRemoveFirstLine, MsgBoxStyle.Information)
            Exit Sub
        End If

        TabTextBox.SelectionLength = 75                         'START TAKES SELECTION FROM START OF LASTS LINES LEN
        ScanText = TabTextBox.SelectedText 'scans text box from start of last line, x amount of chars across to see if line contains music
        TabTextBox.DeselectAll()

        ' CrPosition is the 1-based position of the first CR within the 75 characters after the
        ' cursor, or 0 if there is none.
        CrPosition = 0
        CrPosition = InStr(ScanText, vbCr)               'SELECTION STARTS AT BEGINING OF LASTS LINES LEN GETS CHARACTER NO OF CR SO KNOW IF IS 1ST OR 2ND LINE IN ABOVE LINE/PARAGRAPH
        If Not CrPosition = 0 Then

            ' Moves the selection back by 76 minus that position. Example: a CR at 10 moves it
            ' back 66 characters.
            i = 76 - CrPosition
            CursLoc = CursLoc - i                               'cursloc set to beginning of ABOVE line

            TabTextBox.SelectionStart = CursLoc             'SET SELECTION TO START OF ABOVE LINE ie BEGNING OF PARAGRAPH
        End If

        i = CursLoc
        ' 77 characters cover the whole line with its CR LF, so Cut leaves no blank line behind.
        TabTextBox.SelectionLength = 77                         'INCLUDES CHAR FOR CR LF
        ScanText = TabTextBox.SelectedText

        BarPosition = InStr(ScanText, "|")
        DashPosition = InStr(ScanText, "-")

        If BarPosition = 0 And DashPosition = 0 Then   'MUST ALSO CHECK FOR DASHES LINES MAY NOT ALWAYS CONTAIN NOTES ie ebow character
            ' Cut also puts the removed line on the clipboard, replacing its contents.
            TabTextBox.Cut()   'cuts the highlighted line only
            TabTextBox.SelectionStart = i 'i set the selection start to i so user can undo this line delete without ctrl z
        Else
            TabTextBox.DeselectAll()

            MsgBox(msgRemoveStaffLine, MsgBoxStyle.Information)
        End If
        Exit Sub
ErrorInCode:                                                    'MSG BOX ERROR
        MsgBox("error in RemoveLineToolStripMenuItem_Click", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Converts an older sheet in two passes over 77-character lines. The first pass pads or trims
    ''' every line to 77, overwrites first-column bars with FixStaffTextBox and counts strings from
    ''' bars. The second writes a character from BassNotesTextBox or GuitarNotesTextBox into each
    ''' line whose third character is a bar. It ends with Save As.
    ''' </summary>
    Private Sub UpgradeTabSheet()

        'NOTE THAT I USE MANY ERROR HANDLERS IN THIS PROJECT, MAJORITY JUST BREAK OUT OF A WHILE LOOP AND EXIT.


        On Error GoTo ErrorInCode
        '-----------------------------------------------------------------------------------------------------------------
        ' PURPOSE = FIXES FILES THAT WERE CREATED IN VERSIONS PRIOR TO V4

        ' ONLY RUNNING IF OLD FILE HAS BEEN OPENED(DURING OPEN/LOAD) AND HAS FOUND OLD FILE

        '-----------------------------------------------------------------------------------------------------------------

        Dim x As Single = 0   'HOLDS POSTION OF PARAGRAPH MARK OF LINE
        Dim NoOfSpaces As Single = 0  'each line in tab except the last line in a paragraph will be 76char
        Dim MaxSpaceCounter As Single = 0
        Dim TempText As String
        Dim PreviousText As String
        Dim CurrentText As String

        Dim CheckedUpgrade As Boolean = False 'used to only run upgrade once
        Dim BarsFound As Single = 0  'counts the bar lines found
        Dim BarAtLineStart As Boolean = False   'set when a | is found at the start of a line
        Dim LineCounter As Single = 0 'counts the paragraphs whose bars still have to be reinstated
        Dim StringCount As Single = 0  'number of strings ie 4 or 6
        Dim DeletingPass As Boolean = False   'used to show when in the 2nd phase of upgrade - deleting lines
        Dim CheckLineAbove As Boolean = False   'set when a bar has been reinstated
        Dim BarReinstate As Single = 0  'position of the next note to copy
        Dim LineStart As Single

        TempText = " "
        PreviousText = " "
        CurrentText = " "

        PositionStart = 0
        PositionEnd = False

        ' The loop has no exit test of its own. It ends only when the end of text is reached with
        ' no paragraphs pending or no string count of 4 or 6 to reinstate their bars with, or
        ' through the error handler.
        Do
            If DeletingPass = False Then
                TabTextBox.SelectionStart = PositionStart   'START FINDING EACH LINE IN PARAGRAPH
                TabTextBox.SelectionLength = 1
                TempText = TabTextBox.SelectedText
            Else
                ' In the second pass the third character of each line is read instead of the
                ' first.
                TabTextBox.SelectionStart = PositionStart + 2   'if deleting pass then pos start +2 so instead of checking the cr and lf, checks the 1st character
                TabTextBox.SelectionLength = 1
                TempText = TabTextBox.SelectedText
            End If

            ' A stray CR in the column being read is cut out, but TempText keeps vbCr for the rest
            ' of this iteration.
            If TempText = vbCr Then
                TabTextBox.Cut()   'takes out any cr or lf thats should'nt be there that may cause problems
            End If

            TabTextBox.DeselectAll()

            ' Selecting past the end of the text gives an empty string, which marks the end. Save
            ' As is used so the converted sheet can get a new name and the old file can be kept.
            ' Without a converted string count no pass reinstates bars, so the first end is final.
            If TempText = "" And (LineCounter = 0 Or Not CheckedUpgrade) Then   'WHEN AT END OF FILE
                SaveFileAs()   'DO NOT JUST SAVE SO USER CAN MAKE COPY OF OLD FILE
                MsgBox(msgUpgraded, MsgBoxStyle.Information)
                Exit Sub

            End If

            ' Reaching the end of text with paragraphs still pending starts the second pass from
            ' the top, and DeletingPass is never set back to False. The rest of this iteration
            ' still pads or trims the line at 0, so the second pass first reads the line at 77.
            If TempText = "" And LineCounter > 0 Then    'STARTS THE DELETING PASS FROM THE TOP
                DeletingPass = True
                PositionStart = 0
            End If

            ' A paragraph with a bar in the first column is counted once, when the next line
            ' starting with a space is reached. The second pass runs only if this count is above 0
            ' at the end of text.
            If BarAtLineStart = True And TempText = " " Then
                LineCounter = LineCounter + 1
                BarAtLineStart = False
            End If

            ' After a reinstated paragraph, the next line starting with a space closes it.
            ' LineCounter drops by one and BarReinstate restarts at 0, so each paragraph takes its
            ' characters from the start of the notes box.
            If CheckLineAbove = True And TempText = " " Then
                LineCounter = LineCounter - 1
                CheckLineAbove = False
                BarReinstate = 0
            End If

            ' Fires once, on the first line starting with a space whose preceding line had a space
            ' as its third character, after at least one bar was counted. The bar count at that
            ' point is taken as the number of strings. Only counts of 4 and 6 are converted; any
            ' other count leaves the number in StringsLbl and CheckedUpgrade False, so the test
            ' repeats.
            If TempText = " " And CurrentText = " " And Not BarsFound = 0 And Not CheckedUpgrade Then
                'BARS MUST BE CONVERTED TO WORK WITH PLAY SOFTWARE
                StringCount = BarsFound 'reinstates bars necessary depending on whether is guitar or bass
                StringsLbl.Text = CStr(BarsFound) 'user friendly changes strings lbl to B or G as is done everywhere else

                If StringsLbl.Text = "4" Then 'turns on necessary buttons etc for Bass
                    StringsLbl.Text = "4B"
                    StringNumTextBox.Text = "4B"
                    InstType = "B"
                    btnAltPlay.Visible = True
                    btnStop.Visible = True

                    ' After conversion the string count is fixed: only the matching menu entry is
                    ' checked and every string-count entry is disabled.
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

                    BarsFound = 0
                    CheckedUpgrade = True

                Else
                    If StringsLbl.Text = "6" Then 'turns on necessary buttons etc for guitar
                        StringsLbl.Text = "6G"
                        StringNumTextBox.Text = "6G"
                        InstType = "G"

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

                        BarsFound = 0
                        CheckedUpgrade = True

                    End If

                End If

            End If

            'THIS SECTION IS RESPONSIBLE FOR DELETION OF LINES
            If DeletingPass = False Then
                ' The third character of the line is kept in CurrentText for the test at the top
                ' of the next iteration. Every bar found there adds to the string count.
                TabTextBox.SelectionStart = PositionStart + 2
                TabTextBox.SelectionLength = 1
                CurrentText = TabTextBox.SelectedText
                TabTextBox.DeselectAll()

                If CurrentText = "|" Then
                    BarsFound = BarsFound + 1
                End If

                ' A bar in the first column is overwritten with the contents of FixStaffTextBox.
                ' This goes through the system clipboard, so whatever the user had copied is
                ' replaced. LineStart holds the line start across the paste.
                If TempText = "|" Then
                    BarAtLineStart = True
                    BarsFound = BarsFound + 1
                    LineStart = PositionStart
                    FixStaffTextBox.SelectAll()
                    FixStaffTextBox.Copy()
                    TabTextBox.SelectionStart = PositionStart
                    TabTextBox.SelectionLength = 1
                    TabTextBox.Paste()
                    PositionStart = LineStart
                End If
            Else
                'reinstates the bars one note at a time depending on the instrument
                If TempText = "|" Then
                    LineStart = PositionStart
                    If StringCount = 4 Then  'THIS BLOCK JUST COPYING BASS NOTES LINE BY LINE
                        CheckLineAbove = True
                        BassNotesTextBox.SelectionStart = BarReinstate
                        BassNotesTextBox.SelectionLength = 1
                        BassNotesTextBox.Copy()
                        TabTextBox.SelectionStart = PositionStart
                        TabTextBox.SelectionLength = 1
                        TabTextBox.Paste()

                        PositionStart = LineStart

                        BarReinstate = BarReinstate + 1
                    Else
                        If StringCount = 6 Then
                            CheckLineAbove = True
                            GuitarNotesTextBox.SelectionStart = BarReinstate
                            GuitarNotesTextBox.SelectionLength = 1
                            GuitarNotesTextBox.Copy()
                            TabTextBox.SelectionStart = PositionStart
                            TabTextBox.SelectionLength = 1
                            TabTextBox.Paste()

                            PositionStart = LineStart
                            BarReinstate = BarReinstate + 1
                        End If
                    End If
                End If
            End If

            ' PreviousText keeps the last first-column character that was neither a bar nor the
            ' end of text; it is written into the padding of short lines.
            If Not TempText = "|" And Not TempText = "" Then    'UPDATES LAST CHECKED CHARACTER
                PreviousText = TempText
            End If

            LineStart = PositionStart    'KEEPS TRACK OF THE START OF THE LINE
            TabTextBox.SelectionStart = PositionStart
            ' x becomes the 1-based position of the first CRLF, else of the first CR, within the
            ' next 77 characters, or 77 when neither is found.
            TabTextBox.SelectionLength = 77
            TempText = TabTextBox.SelectedText
            TabTextBox.DeselectAll()

            x = InStr(TempText, vbCrLf)

            If x = 0 Then   'looks for crlf first then cr only
                x = InStr(TempText, vbCr)
                If x = 0 Then  'if there is no carr ret or cr then x is put to 77 - IF THERE IS NO MUSIC LINE AND NO LINE SHIFTING IS NECESSARY
                    x = 77
                End If
            End If

            ' A break before column 76 means a short line. Each of the 76 - x passes pastes over
            ' the line's first character. The first pass uses TempTextBox after TextBoxSpace is
            ' pasted into it and its second character is set to PreviousText. Example: a break at
            ' 70 gives 6 passes.
            If x < 76 Then  'this bit pads the line out to full length
                NoOfSpaces = 76 - x
                MaxSpaceCounter = x - 4

                Dim v As Single
                For v = 1 To NoOfSpaces

                    If v = 1 Then                           'v = 1 on first pass so this block copies the last checked character at end of rest.
                        TextBoxSpace.SelectAll()
                        TextBoxSpace.Copy()
                        TempTextBox.Paste()
                        TempTextBox.SelectionStart = 1
                        TempTextBox.SelectionLength = 1
                        TempTextBox.SelectedText = PreviousText
                        TempTextBox.SelectAll()
                        TempTextBox.Copy()
                    Else
                        TextBoxSpace.SelectAll()
                        TextBoxSpace.Copy()
                    End If

                    TabTextBox.SelectionStart = PositionStart       'ADDS A SPACING CHARACTER TO EACH LINE UNTIL EACH TAB LINES SONG CONTENT IS ALL 76 CHAR Long
                    TabTextBox.SelectionLength = 1
                    TabTextBox.Paste()
                    TabTextBox.DeselectAll()
                Next v
                PositionStart = LineStart
            Else    'otherwise it deletes everything from 75 onwards up to the line end

                ' A break at 76 or later, or none, means the line is too long, so everything from
                ' column 75 up to the break is cut. Example: 80 content characters then CR LF puts
                ' the break at 6 in the read from column 75, so 5 characters go and 75 remain.
                ' With no break within that read, nothing is cut.
                PositionStart = LineStart + 75
                TabTextBox.SelectionStart = PositionStart
                TabTextBox.SelectionLength = 77
                TempText = TabTextBox.SelectedText
                TabTextBox.DeselectAll()

                x = InStr(TempText, vbCrLf)

                If Not x = 0 Then   'removes crlf first
                    TabTextBox.SelectionStart = PositionStart
                    TabTextBox.SelectionLength = x - 1 '- takes off the crlf or cr from selection
                    TabTextBox.Cut()
                Else
                    x = InStr(TempText, vbCr)
                    If Not x = 0 Then
                        TabTextBox.SelectionStart = PositionStart
                        TabTextBox.SelectionLength = x - 1
                        TabTextBox.Cut()
                    End If
                End If
            End If

            ' Every line is taken to be exactly 77 characters, 75 of content plus CR LF, once it
            ' has been padded or trimmed above; a line of any other length shifts every later
            ' read.
            PositionStart = LineStart
            PositionStart = PositionStart + 77

        Loop   'LOOP UNTIL END OF FILE

        Exit Sub

ErrorInCode:                                                    'MSG BOX ERROR
        MsgBox("error in UpgradeTabSheet", MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Moves PositionStart forward one 77-character line at a time from CursorLocation, so the line
    ''' at CursorLocation itself is never tested. It stops at a line whose first character is G, e,
    ''' F or C, the first letter of every string-1 open note in GetOpenNote. Past the end of text it
    ''' sets PositionEnd and returns.
    ''' </summary>
    Private Sub FindMusic()

        On Error GoTo ErrorInCode
        '-------------------------------------------------------------------------------------------------------------------
        'PURPOSE = SCANS LINE BY LINE UNTIL MUSIC FOUND
        '-------------------------------------------------------------------------------------------------------------------

        Dim ScanText As String = " "
        PositionStart = CursorLocation
        PositionEnd = False

        Do
            PositionStart = PositionStart + 77
            TabTextBox.SelectionStart = PositionStart
            TabTextBox.SelectionLength = 1
            ScanText = TabTextBox.SelectedText
            TabTextBox.DeselectAll()
            TabTextBox.SelectionStart = PositionStart

            If ScanText = "G" Or ScanText = "e" Or ScanText = "F" Or ScanText = "C" Then
                Exit Do
            End If

            ' Selecting past the end of the text gives an empty string.
            If ScanText = "" Then
                PositionEnd = True
                Exit Sub
            End If

        Loop

        Exit Sub
ErrorInCode:                                                    'MSG BOX ERROR
        MsgBox("error in FindMusic", MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Sets stringopennote from numofstrings, InstType and StringNumber, with string 1 as the top
    ''' line. The value starts the sound file name in PlayNote, so it must match the recorded files.
    ''' Letter case and trailing digits keep strings with the same note apart, for example e0, e1
    ''' and e2 on the 12-string guitar. Combinations not listed, such as 4 or 5 strings with "G",
    ''' leave stringopennote unchanged.
    ''' </summary>
    Private Sub GetOpenNote()
        'PURPOSE = GETS THE OPEN NOTE OF EACH STRING FOR THE INSTRUMENT AND NUMBER OF STRINGS
        On Error GoTo ErrorInCode


        Select Case numofstrings
            Case 4
                Select Case InstType
                    Case "B"

                        Select Case StringNumber
                            Case 1
                                stringopennote = "G"
                            Case 2
                                stringopennote = "D"
                            Case 3
                                stringopennote = "A"
                            Case 4
                                stringopennote = "E"
                        End Select

                End Select
                '----------------------------------------------------------------------------------------------
                'FIVE STRING SECTION
                '----------------------------------------------------------------------------------------------

            Case 5
                Select Case InstType
                    Case "B"

                        Select Case StringNumber
                            Case 1
                                stringopennote = "G"
                            Case 2
                                stringopennote = "D"
                            Case 3
                                stringopennote = "A"
                            Case 4
                                stringopennote = "E"
                            Case 5
                                stringopennote = "B"
                        End Select

                End Select

                '----------------------------------------------------------------------------------------------
                'SIX STRING SECTION
                '----------------------------------------------------------------------------------------------           
            Case 6
                Select Case InstType

                    Case "B"

                        Select Case StringNumber
                            Case 1
                                stringopennote = "C"
                            Case 2
                                stringopennote = "G"
                            Case 3
                                stringopennote = "D"
                            Case 4
                                stringopennote = "A"
                            Case 5
                                stringopennote = "E"
                            Case 6
                                stringopennote = "B"
                        End Select

                    Case "G"

                        Select Case StringNumber
                            Case 1
                                stringopennote = "e"
                            Case 2
                                stringopennote = "b"
                            Case 3
                                stringopennote = "G"
                            Case 4
                                stringopennote = "D"
                            Case 5
                                stringopennote = "A"
                            Case 6
                                stringopennote = "E"
                        End Select
                End Select

                '----------------------------------------------------------------------------------------------
                'SEVEN STRING SECTION
                '----------------------------------------------------------------------------------------------           
            Case 7
                Select Case InstType

                    Case "B"

                        Select Case StringNumber
                            Case 1
                                stringopennote = "F"
                            Case 2
                                stringopennote = "C"
                            Case 3
                                stringopennote = "G"
                            Case 4
                                stringopennote = "D"
                            Case 5
                                stringopennote = "A"
                            Case 6
                                stringopennote = "E"
                            Case 7
                                stringopennote = "B"
                        End Select

                    Case "G"

                        Select Case StringNumber
                            Case 1
                                stringopennote = "e"
                            Case 2
                                stringopennote = "b"
                            Case 3
                                stringopennote = "G"
                            Case 4
                                stringopennote = "D"
                            Case 5
                                stringopennote = "A"
                            Case 6
                                stringopennote = "E"
                            Case 7
                                stringopennote = "B"
                        End Select
                End Select

                '----------------------------------------------------------------------------------------------
                'EIGHT STRING SECTION
                '----------------------------------------------------------------------------------------------           
            Case 8
                Select Case InstType

                    Case "B"

                        Select Case StringNumber
                            Case 1
                                stringopennote = "G"
                            Case 2
                                stringopennote = "g"
                            Case 3
                                stringopennote = "D"
                            Case 4
                                stringopennote = "d"
                            Case 5
                                stringopennote = "A"
                            Case 6
                                stringopennote = "a"
                            Case 7
                                stringopennote = "E"
                            Case 8
                                stringopennote = "e"

                        End Select

                    Case "G"

                        Select Case StringNumber
                            Case 1
                                stringopennote = "e"
                            Case 2
                                stringopennote = "b"
                            Case 3
                                stringopennote = "G"
                            Case 4
                                stringopennote = "D"
                            Case 5
                                stringopennote = "A"
                            Case 6
                                stringopennote = "E"
                            Case 7
                                stringopennote = "B"
                            Case 8
                                stringopennote = "F"

                        End Select
                End Select
                '----------------------------------------------------------------------------------------------
                'TWELVE STRING SECTION
                '----------------------------------------------------------------------------------------------           
            Case 12
                Select Case InstType

                    Case "B"

                        Select Case StringNumber
                            Case 1
                                stringopennote = "G"
                            Case 2
                                stringopennote = "g0"
                            Case 3
                                stringopennote = "g1"
                            Case 4
                                stringopennote = "D"
                            Case 5
                                stringopennote = "d0"
                            Case 6
                                stringopennote = "d1"
                            Case 7
                                stringopennote = "A"
                            Case 8
                                stringopennote = "a0"
                            Case 9
                                stringopennote = "a1"
                            Case 10
                                stringopennote = "E"
                            Case 11
                                stringopennote = "e0"
                            Case 12
                                stringopennote = "e1"
                        End Select

                    Case "G"

                        Select Case StringNumber
                            Case 1
                                stringopennote = "e0"
                            Case 2
                                stringopennote = "e1"
                            Case 3
                                stringopennote = "B0"
                            Case 4
                                stringopennote = "B1"
                            Case 5
                                stringopennote = "g"
                            Case 6
                                stringopennote = "G"
                            Case 7
                                stringopennote = "d"
                            Case 8
                                stringopennote = "D"
                            Case 9
                                stringopennote = "a"
                            Case 10
                                stringopennote = "A"
                            Case 11
                                stringopennote = "e2"
                            Case 12
                                stringopennote = "E"
                        End Select
                End Select

        End Select
        Exit Sub
ErrorInCode:                                                    'MSG BOX ERROR
        MsgBox("error in GetOpenNote", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Plays Documents\TW\Audio\&lt;numofstrings&gt; String
    ''' &lt;InstType&gt;\&lt;stringopennote&gt;&lt;fretnumber&gt;.wav; 6, "G", "e" and fret 3 give
    ''' "6 String G\e3.wav". WaitToComplete blocks until the sound ends, so notes play one after
    ''' another and the form does not respond meanwhile.
    ''' </summary>
    Private Sub PlayNote()
        On Error GoTo ErrorInCode
        'PURPOSE = PLAYS THE CORRECT AUDIO FILE USED FOR ACTUAL TUNE PLAY
        My.Computer.Audio.Play(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TW\Audio\" & numofstrings & " String " & InstType & "\" & stringopennote & fretnumber & ".wav", AudioPlayMode.WaitToComplete)
        Exit Sub

ErrorInCode:                                                    'MSG BOX ERROR
        MsgBox("Error in PlayNote - Have you copied the TW Folder from the installation files to your documents folder?", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Uses the same blocking playback as PlayNote, with one fixed silence file for every rest.
    ''' </summary>
    Private Sub PlayRest()
        On Error GoTo ErrorInCode
        'PURPOSE = PLAYS THE SILENCE AUDIO FILE USED FOR RESTS
        My.Computer.Audio.Play(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\TW\Audio\silence1.wav", AudioPlayMode.WaitToComplete)
        Exit Sub

ErrorInCode:                                                    'MSG BOX ERROR
        MsgBox("error in PlayRest", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Num is reset first so it is True only after a match with 0 to 9.
    ''' </summary>
    Private Sub CheckA()
        On Error GoTo ErrorInCode

        'Purpose = checks for valid repeat character
        'digits, R, X and T are allowed, anything else is cleared
        Num = False
        Select Case RepeatTest
            Case 0 To 9
                Num = True
                Exit Sub
        End Select

        If RepeatTest = "R" Or RepeatTest = "r" Then
            Exit Sub
        End If

        If RepeatTest = "X" Or RepeatTest = "x" Then
            Exit Sub
        End If

        If RepeatTest = "T" Or RepeatTest = "t" Then
            Exit Sub
        End If

        RepeatTest = ""


        Exit Sub
ErrorInCode:                                                    'MSG BOX ERROR
        MsgBox("error in CheckA", MsgBoxStyle.Critical)
    End Sub

    Private Sub CheckB()

        'COVERS SPACES ENTERED IN REPEAT INPUT BOX

        On Error GoTo ErrorInCode

        Select Case SelectedItem
            Case 0 To 9
                Exit Sub

        End Select

        If SelectedItem = "-" Or SelectedItem = "|" Then
            Exit Sub
        End If

        ' Anything not accepted above becomes a dash.
        SelectedItem = "-"

        Exit Sub
ErrorInCode:                                                    'MSG BOX ERROR
        MsgBox("error in CheckB", MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Plays the sheet from the top, one section between bars at a time. The play button and menus
    ''' stay disabled until FindMusic reports the end.
    ''' </summary>
    Private Sub btnAltPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAltPlay.Click

        On Error GoTo ErrorInCode

        btnAltPlay.Enabled = False
        FileToolStripMenuItem.Enabled = False
        EditToolStripMenuItem.Enabled = False
        StringsToolStripMenuItem.Enabled = False
        HelpToolStripMenuItem.Enabled = False

        PositionEnd = False
        StopPlaying = 0
        ' "done" makes the first iteration call FindMusic.
        Test = "done"
        Dim MS As Single
        ' FindMusic steps 77 before its first test, so starting from 0 the first line tested is
        ' the one at 77.
        CursorLocation = 0
        SelectedItem = "0"

        Dim stringsxstring As String = StringsLbl.Text
        ' Keeps only the first character: "4B" gives 4 and "6G" gives 6, while an "X" stands for
        ' 12 strings.
        stringsxstring = LSet(stringsxstring, 1)        'GETS RID OF X  if no is 12 string
        If stringsxstring = "X" Then
            numofstrings = 12
        Else
            numofstrings = stringsxstring
        End If

        MovingZ = 0

        Do
            If Test = "done" Then
                FindMusic()  'locates the next music to play
                ' EndZ marks 74 characters past the line start, and MS = 3 skips the first three
                ' characters.
                EndZ = PositionStart + 74
                PositionHolder = PositionStart
                MS = 3
                PositionStart = PositionStart + MS 'now points to start of music string
                Test = " "
            End If

            ' Reads up to the next bar. MS becomes its 1-based offset, and MovingZ the position
            ' just after it, where the next read starts. Example: MS = 3 reads 71 characters; a
            ' bar at 10 puts MovingZ 10 past PositionStart and the next read is 64 characters.
            If MovingZ <= EndZ Then
                TabTextBox.SelectionStart = PositionStart
                TabTextBox.SelectionLength = 74 - MS
                Dim ScanText As String = TabTextBox.SelectedText
                MS = InStr(ScanText, "|")
                MovingZ = PositionStart + MS
            Else
                ' Past EndZ, the next iteration calls FindMusic for the following line.
                Test = "done"
            End If


            If PositionEnd = True Then          'No more music 
                btnAltPlay.Enabled = True
                FileToolStripMenuItem.Enabled = True
                EditToolStripMenuItem.Enabled = True
                StringsToolStripMenuItem.Enabled = True
                HelpToolStripMenuItem.Enabled = True

                Exit Sub
            Else

                Play()
            End If

            PositionStart = MovingZ
        Loop

        Exit Sub

ErrorInCode:                                                    'MSG BOX ERROR
        MsgBox("error in btnAltPlay_Click", MsgBoxStyle.Critical)
    End Sub

End Class
