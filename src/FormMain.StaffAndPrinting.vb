Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "String Number Additions"
    Private Sub AddScaleToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddScaleToolStripMenuItem1.Click
        On Error GoTo zippy

        ' When NoStringCount is 1, only msgStaffNeedsStrings is shown and no scale is added.
        If NoStringCount = 1 Then
            'if text limit is exceeded, then clicking the button will return an error if the tabtextbox doesn't have enough room to put the scale characters into it when they are pasted. Using a timer to co-ordinate the addition of sections when the allowed length is exceeded so therefore it should not be possible to click the add scale button as its hidden
            ' any other length could result in an Instnum divide by 0 error if section lengths are edited, therefore the add scale button should be hidden until the text is reset. However I want to see what happens if its not. I think that it may be possible to select all text and copy it but perhaps not, therefore make it impossible to add a scale furthermore once fully written, it doesn't make sence to be widening the page and scale numbers would not fit.
            MsgBox(msgStaffNeedsStrings, MsgBoxStyle.Information)
        Else

            Dim SearchChar As String

            SearchChar = StringsLbl.Text

            ' LSet keeps only the first character of the label, so a label starting with 6 gives
            ' 6. A count of twelve does not fit in one character, so the label uses X for it.
            SearchChar = LSet(SearchChar, 1)

            Dim SingChar As Single

            If SearchChar = "X" Then
                SingChar = 12.0
            Else
                ' A first character that is neither a digit nor X makes CSng fail, and the error
                ' handler below reports it.
                SingChar = CSng(SearchChar)
            End If

            Dim TextPos As Integer

            If SingChar = 12.0 Then
                TabTextBox.SelectionStart = 0
                TextPos = 0
                ' The loop steps from 0 in rows of 77 until a one-character selection comes back
                ' empty, so the caret ends at the end of the text. The scale header is then
                ' appended after the last row.
                Do
                    TabTextBox.DeselectAll()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then

                    Else
                        TabTextBox.DeselectAll()
                        TextPos = TextPos + 77
                        TabTextBox.SelectionStart = TextPos
                    End If

                    TabTextBox.SelectionLength = 1
                Loop Until TabTextBox.SelectedText = ""
                TabTextBox.DeselectAll()
                If InstType = "G" Then
                    btnAltPlay.Visible = False
                    btnStop.Visible = False
                    ' On Mono, SelectAll selects nothing in a multi-line box that is already wholly
                    ' selected, so here and wherever such a box is copied it is deselected first.
                    TwelveStringGTextBox.DeselectAll()
                    TwelveStringGTextBox.SelectAll()
                    ' Each scale template is copied from its own hidden text box to the clipboard
                    ' and pasted, which replaces the user's clipboard contents.
                    TwelveStringGTextBox.Copy()
                    TabTextBox.SelectionLength = 1
                    ' The template is pasted only if nothing follows the caret, so it is never
                    ' written into the middle of existing tab.
                    If TabTextBox.SelectedText = "" Then
                        TabTextBox.Paste()
                    End If
                    TabTextBox.DeselectAll()
                ElseIf InstType = "B" Then
                    btnAltPlay.Visible = False
                    btnStop.Visible = False
                    TwelveStringBTextBox.DeselectAll()
                    TwelveStringBTextBox.SelectAll()
                    TwelveStringBTextBox.Copy()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then
                        TabTextBox.Paste()
                    End If
                    TabTextBox.DeselectAll()
                End If
            ElseIf SingChar = 8.0 Then
                TabTextBox.SelectionStart = 0
                TextPos = 0
                Do
                    TabTextBox.DeselectAll()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then

                    Else
                        TabTextBox.DeselectAll()
                        TextPos = TextPos + 77
                        TabTextBox.SelectionStart = TextPos
                    End If

                    TabTextBox.SelectionLength = 1
                Loop Until TabTextBox.SelectedText = ""
                TabTextBox.DeselectAll()
                If InstType = "G" Then
                    btnAltPlay.Visible = False
                    btnStop.Visible = False
                    EightStringGTextBox.DeselectAll()
                    EightStringGTextBox.SelectAll()
                    EightStringGTextBox.Copy()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then
                        TabTextBox.Paste()
                    End If
                    TabTextBox.DeselectAll()
                ElseIf InstType = "B" Then
                    btnAltPlay.Visible = False
                    btnStop.Visible = False
                    EightStringBTextBox.DeselectAll()
                    EightStringBTextBox.SelectAll()
                    EightStringBTextBox.Copy()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then
                        TabTextBox.Paste()
                    End If
                    TabTextBox.DeselectAll()
                End If
                TabTextBox.DeselectAll()

            ElseIf SingChar = 7.0 Then
                TabTextBox.SelectionStart = 0
                TextPos = 0
                Do
                    TabTextBox.DeselectAll()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then

                    Else
                        TabTextBox.DeselectAll()
                        TextPos = TextPos + 77
                        TabTextBox.SelectionStart = TextPos
                    End If

                    TabTextBox.SelectionLength = 1
                Loop Until TabTextBox.SelectedText = ""
                TabTextBox.DeselectAll()
                If InstType = "G" Then
                    btnAltPlay.Visible = False
                    btnStop.Visible = False
                    SevenStringGTextBox.DeselectAll()
                    SevenStringGTextBox.SelectAll()
                    SevenStringGTextBox.Copy()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then
                        TabTextBox.Paste()
                    End If
                    TabTextBox.DeselectAll()
                ElseIf InstType = "B" Then
                    btnAltPlay.Visible = False
                    btnStop.Visible = False
                    SevenStringBTextBox.DeselectAll()
                    SevenStringBTextBox.SelectAll()
                    SevenStringBTextBox.Copy()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then
                        TabTextBox.Paste()
                    End If
                    TabTextBox.DeselectAll()
                End If
            ElseIf SingChar = 6.0 Then
                TabTextBox.SelectionStart = 0
                TextPos = 0
                Do
                    TabTextBox.DeselectAll()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then

                    Else
                        TabTextBox.DeselectAll()
                        TextPos = TextPos + 77
                        TabTextBox.SelectionStart = TextPos
                    End If

                    TabTextBox.SelectionLength = 1
                Loop Until TabTextBox.SelectedText = ""
                TabTextBox.DeselectAll()
                If InstType = "G" Then
                    btnAltPlay.Visible = False
                    btnStop.Visible = False
                    SixStringGTextBox.DeselectAll()
                    SixStringGTextBox.SelectAll()
                    SixStringGTextBox.Copy()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then
                        TabTextBox.Paste()
                    End If
                    TabTextBox.DeselectAll()
                ElseIf InstType = "B" Then
                    btnAltPlay.Visible = False
                    btnStop.Visible = False
                    SixStringBTextBox.DeselectAll()
                    SixStringBTextBox.SelectAll()
                    SixStringBTextBox.Copy()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then
                        TabTextBox.Paste()
                    End If
                    TabTextBox.DeselectAll()
                End If
            ElseIf SingChar = 5.0 Then
                btnAltPlay.Visible = False
                btnStop.Visible = False
                TabTextBox.SelectionStart = 0
                TextPos = 0
                Do
                    TabTextBox.DeselectAll()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then

                    Else
                        TabTextBox.DeselectAll()
                        TextPos = TextPos + 77
                        TabTextBox.SelectionStart = TextPos
                    End If

                    TabTextBox.SelectionLength = 1
                Loop Until TabTextBox.SelectedText = ""
                TabTextBox.DeselectAll()
                FiveStringBTextBox.DeselectAll()
                FiveStringBTextBox.SelectAll()
                FiveStringBTextBox.Copy()
                TabTextBox.SelectionLength = 1
                If TabTextBox.SelectedText = "" Then
                    TabTextBox.Paste()
                End If
                TabTextBox.DeselectAll()
            Else
                btnAltPlay.Visible = False
                btnStop.Visible = False
                TabTextBox.SelectionStart = 0
                TextPos = 0
                Do
                    TabTextBox.DeselectAll()
                    TabTextBox.SelectionLength = 1
                    If TabTextBox.SelectedText = "" Then

                    Else
                        TabTextBox.DeselectAll()
                        TextPos = TextPos + 77
                        TabTextBox.SelectionStart = TextPos
                    End If

                    TabTextBox.SelectionLength = 1
                Loop Until TabTextBox.SelectedText = ""
                TabTextBox.DeselectAll()
                FourStringBTextBox.DeselectAll()
                FourStringBTextBox.SelectAll()
                FourStringBTextBox.Copy()
                TabTextBox.SelectionLength = 1
                If TabTextBox.SelectedText = "" Then
                    TabTextBox.Paste()
                End If
            End If
        End If
        TabTextBox.DeselectAll()

        Exit Sub
zippy:
        MsgBox("error in AddScaleToolStripMenuItem1_Click", MsgBoxStyle.Critical)
        Exit Sub
    End Sub

    Private Sub AddMeasureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddMeasureToolStripMenuItem.Click
        On Error GoTo zippy

        Dim SingChar As Single

        ' Here the handler shows msgDividerNeedsStrings and stops before anything is copied to the clipboard.
        If NoStringCount = 1 Then
            'if text limit is exceeded, then clicking the button will return an error if the tabtextbox doesn't have enough room to put the scale characters into it when they are pasted. Using a timer to co-ordinate the addition of sections when the allowed length is exceeded so therefore it should not be possible to click the add scale button as its hidden
            ' any other length could result in an Instnum divide by 0 error if section lengths are edited, therefore the add scale button should be hidden until the text is reset. However I want to see what happens if its not. I think that it may be possible to select all text and copy it but perhaps not, therefore make it impossible to add a scale furthermore once fully written, it doesn't make sence to be widening the page and scale numbers would not fit.
            MsgBox(msgDividerNeedsStrings, MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim TextPos As Integer
        Dim i As Integer
        Dim m As Single

        m = 1

        PipeTxtBox.SelectAll()
        ' The bar character reaches the tab through the clipboard, so whatever the user had copied
        ' is replaced, even when no bar line is added.
        PipeTxtBox.Copy()
        Dim SearchChar As String

        'get the strings number
        SearchChar = StringsLbl.Text

        SearchChar = LSet(SearchChar, 1)

        If SearchChar = "X" Then
            SingChar = 12.0
        Else
            SingChar = CSng(SearchChar)
        End If

        Dim Originaltextpos As Integer

        ' The caret position is kept so both loops start at the same column and the caret returns
        ' there afterwards.
        Originaltextpos = TabTextBox.SelectionStart

        For i = 1 To SingChar
            TextPos = TabTextBox.SelectionStart
            TabTextBox.SelectionLength = 1
            ' A bar line may only go where every string row has a dash. With 6 strings and the
            ' caret at 10, the checks fall at 10, 87, 164, 241, 318 and 395, since each row of the
            ' tab is 77 characters long.
            If TabTextBox.SelectedText = "-" Then
                TabTextBox.SelectionStart = TextPos + 77
            Else
                m = 0
                TabTextBox.SelectionStart = TextPos + 77
            End If
        Next

        TabTextBox.SelectionStart = Originaltextpos

        If m = 1 Then
            ' This runs only when the first loop found a dash on every row. A row past the end of
            ' the text reads as empty, not "-", so it also blocks the bar line.
            For i = 1 To SingChar
                TextPos = TabTextBox.SelectionStart
                TabTextBox.SelectionLength = 1
                ' The one-character selection makes the paste replace the dash rather than insert
                ' beside it, so each row stays 77 characters and the 77 step still lands on the
                ' same column of every row.
                TabTextBox.Paste()
                TabTextBox.SelectionStart = TextPos + 77
            Next
        Else
            MsgBox(msgDividerNeedsTopLine, MsgBoxStyle.Information)
        End If

        TabTextBox.DeselectAll()
        TabTextBox.SelectionStart = Originaltextpos
        Exit Sub
zippy:
        MsgBox("error in AddMeasureToolStripMenuItem_Click", MsgBoxStyle.Critical)
        Exit Sub
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        On Error GoTo zippy
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With
        ' The print dialog uses whatever page settings PrintDocument1 already holds. They change
        ' only when the page setup dialog is confirmed from File > Page Setup.
        PrintDialog1.Document = PrintDocument1
        If PrintDialog1.ShowDialog = DialogResult.OK Then
            PrintDocument1.Print()
        End If
        Exit Sub
zippy:
        MsgBox("error in PrintToolStripMenuItem_Click", MsgBoxStyle.Critical)
        Exit Sub
    End Sub

    ''' <summary>
    ''' This count of printed characters lasts across PrintPage calls, so each page carries on from
    ''' where the last one stopped.
    ''' </summary>
    Dim printedChars As Integer
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        On Error GoTo zippy
        ' A fixed-width font keeps the columns of the tab aligned on paper as they are on screen.
        Dim ffont As New Font("Consolas", 12) 'the font
        Dim linesonpage As Integer
        Dim charsonpage As Integer
        Dim linesfilled As Integer
        Dim lineheight As Integer
        Dim linewidth As Integer
        Dim leftmargin As Integer
        Dim topmargin As Integer
        With PrintDocument1.DefaultPageSettings 'set the temporary variables
            lineheight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            linewidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            leftmargin = .Margins.Left
            topmargin = .Margins.Top
        End With
        ' PaperSize gives portrait dimensions, so in landscape the printable height and width are
        ' swapped.
        If PrintDocument1.DefaultPageSettings.Landscape = True Then 'in case orientation is changed
            Dim j As Integer
            j = lineheight
            lineheight = linewidth
            linewidth = j
        End If
        linesonpage = lineheight / ffont.Height 'how many lines will fit
        Dim rectprintarea As New RectangleF(leftmargin, topmargin, linewidth, lineheight) 'area to print in
        Dim whichway As New StringFormat(StringFormatFlags.LineLimit) 'limit to what fits in the area
        ' Mid is 1-based, so printedChars + 1 starts at the first character not yet printed.
        ' LineLimit makes MeasureString count only whole lines that fit, and charsonpage tells how
        ' far this page got.
        e.Graphics.MeasureString(Mid(TabTextBox.Text, printedChars + 1), ffont, New SizeF(linewidth, lineheight), whichway, charsonpage, linesfilled) 'what will actually fit
        e.Graphics.DrawString(Mid(TabTextBox.Text, printedChars + 1), ffont, Brushes.Black, rectprintarea, whichway) 'print it
        ffont.Dispose()
        whichway.Dispose()
        printedChars += charsonpage 'increment by the amount which was actually printed
        If printedChars < TabTextBox.Text.Length Then 'print next page? (Text are the documents contents and .length obviously its length)
            e.HasMorePages = True
        Else 'otherwise reset
            e.HasMorePages = False
            ' Going back to 0 after the last page lets the next print or preview start at the top
            ' of the tab again.
            printedChars = 0
        End If
        Exit Sub
zippy:
        MsgBox("error in pdoc_PrintPage", MsgBoxStyle.Critical)
        Exit Sub
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click
        On Error GoTo zippy
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With
        ' Settings are copied back only on OK, so Cancel keeps the earlier page setup.
        If PageSetupDialog1.ShowDialog = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
        Exit Sub
zippy:
        MsgBox("error in PrintPreviewToolStripMenuItem_Click", MsgBoxStyle.Critical)
        Exit Sub
    End Sub

#End Region

    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo zippy
        Dim StringCode As String

        ' The version goes into the header row of every saved sheet.
        VerTextBox.Text = Version

        ' The window position and string code that the last closing stored are read back, where
        ' there are any.
        If GetSetting("Tab Writer", "Defaults", "PX") <> "" Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = New Point(GetSetting("Tab Writer", "Defaults", "PX"), GetSetting("Tab Writer", "Defaults", "PY"))
        End If
        StringCode = GetSetting("Tab Writer", "Defaults", "StringNumber")
        If StringCode <> "" Then
            StringsLbl.Text = StringCode
            StringNumTextBox.Text = StringCode
            InstType = Mid(StringCode, 2, 1)
        End If

        NewToolStripMenuItem_Click(sender, e)
        Exit Sub
zippy:
        MsgBox("error in FormMain_Load", MsgBoxStyle.Critical)
        Exit Sub
    End Sub

    Private Sub SaveTopLeftPos()
        ' Stored beside the string count, and read back by FormMain_Load.
        PX = Me.Left
        PY = Me.Top
        SaveSetting("Tab Writer", "Defaults", "PX", PX)
        SaveSetting("Tab Writer", "Defaults", "PY", PY)
    End Sub

    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error GoTo zippy

        ' Window position and string count are stored before the save prompt, so they are kept
        ' even if the user declines to save or saving fails.
        SaveTopLeftPos()
        SaveSetting("Tab Writer", "Defaults", "StringNumber", StringsLbl.Text)

        ' ChangeLbl holds 1 while there are unsaved edits. The comparison relies on VB converting
        ' the label text to a number.
        If ChangeLbl.Text = 1 Then
            ' An empty FileTitle means the tab has never been saved, so the prompt names no file.
            If FileTitle = "" Then
                ' Only Yes and No are offered, so the user cannot stop the form from closing here.
                If MessageBox.Show("Do You Want To Save The Changes To New Tab Writer File?", "Tab Writer", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    SaveFile()
                End If
            Else
                If MessageBox.Show("Do You Want To Save The Changes To " & FileTitle & "?", "Tab Writer", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    SaveFile()
                End If
            End If
        End If

        Exit Sub
' Errors are reported and the handler exits without setting e.Cancel, so the form still closes
' after an error.
zippy:
        MsgBox("error in FormMain_FormClosing", MsgBoxStyle.Critical)
        Exit Sub
    End Sub


End Class
