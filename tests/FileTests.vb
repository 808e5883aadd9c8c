''' <summary>
''' Drives the main form through Save As, Save and Open, and then checks both the file on disk and
''' the state of the form. A saved file is the on-screen text with one header row inserted after the
''' first row. That header holds the string code, a space and the version, padded to 75 characters,
''' so the file is exactly 77 characters longer than the text. Each test queues its dialog answers
''' with UiHelper before clicking the menu item that raises those dialogs. Afterwards it reads
''' UiHelper.Messages to check which message boxes appeared and in what order.
''' </summary>
Public Class FileTests

    ''' <summary>A saved sheet: a blank row, the header row with this code and version, two blank rows.</summary>
    Private Shared Function SavedSheet(ByVal code As String, ByVal version As String) As String
        Dim file As String = UiHelper.TempSheet()
        ' Builds a file shaped like a real save: the header row starts at offset 77, right after
        ' one blank row of 75 characters plus CR LF. PadRight(75) keeps the header the same width
        ' as every other row.
        IO.File.WriteAllText(file, UiHelper.Blank & (code & " " & version).PadRight(75) & vbCrLf & UiHelper.Blank & UiHelper.Blank)
        Return file
    End Function

    <Fact>
    Sub SaveAsEditSaveAndOpenKeepTheStringCodeAndTheEdits()
        Dim file As String = UiHelper.TempSheet()
        UiHelper.Run(
            Sub(f)
                f.EightToolStripMenuItem.PerformClick()
                f.AddScaleToolStripMenuItem1.PerformClick()
                UiHelper.AnswerFile(file)
                f.SaveAsToolStripMenuItem.PerformClick()
                Dim saved As String = IO.File.ReadAllText(file)
                ' The header starts at offset 77, so the code in columns 0–1 lies at 77–78 and the
                ' version in columns 3–5 lies at 80–82.
                Assert.Equal("8G", saved.Substring(77, 2))
                Assert.Equal("410", saved.Substring(80, 3))
                ' Only one row is added on save, and each row is 75 characters plus CR LF.
                Assert.Equal(f.TabTextBox.Text.Length + 77, saved.Length)
                Assert.All(saved.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries), Sub(r) Assert.Equal(75, r.Length))
                Assert.Equal("Tab Writer - " & Path.GetFileNameWithoutExtension(file), f.Text)
                Assert.Equal("0", f.ChangeLbl.Text)
                ' Row r, column c sits at r*77+c, so this places the caret on row 5, column 10,
                ' inside the staff.
                f.TabTextBox.Select(5 * 77 + 10, 0)
                UiHelper.Press(f.TabTextBox, Keys.D7, "7"c)
                Dim edited As String = f.TabTextBox.Text
                f.SaveToolStripMenuItem.PerformClick()
                f.NewToolStripMenuItem.PerformClick()
                ' Checking every entry first shows that Open sets the checks from the file's code
                ' instead of keeping whatever state was already there.
                For Each entry As ToolStripMenuItem In UiHelper.StringEntries(f)
                    entry.Checked = True
                Next
                UiHelper.AnswerFile(file)
                f.OpenToolStripMenuItem.PerformClick()
                Assert.Equal(edited, f.TabTextBox.Text)
                Assert.Equal("7", edited.Substring(5 * 77 + 10, 1))
                Assert.Equal("8G", f.StringsLbl.Text)
                Assert.Equal("8G", f.StringNumTextBox.Text)
                Assert.Equal("Tab Writer - " & Path.GetFileNameWithoutExtension(file), f.Text)
                Assert.Equal("0", f.ChangeLbl.Text)
                Assert.All(UiHelper.StringEntries(f), Sub(entry) Assert.Equal(entry Is f.EightToolStripMenuItem, entry.Checked))
                Assert.All(UiHelper.StringEntries(f), Sub(entry) Assert.False(entry.Enabled))
            End Sub)
    End Sub

    <Fact>
    Sub RepeatedSavesKeepEveryRow()
        Dim first As String = UiHelper.TempSheet()
        Dim second As String = UiHelper.TempSheet()
        UiHelper.Run(
            Sub(f)
                f.FourToolStripMenuItem1.PerformClick()
                f.AddScaleToolStripMenuItem1.PerformClick()
                Dim sheet As String = f.TabTextBox.Text
                UiHelper.AnswerFile(first)
                f.SaveAsToolStripMenuItem.PerformClick()
                UiHelper.AnswerFile(second)
                f.SaveAsToolStripMenuItem.PerformClick()
                f.SaveToolStripMenuItem.PerformClick()
                Assert.Equal(sheet, f.TabTextBox.Text)
                ' This is the same header a save writes; "4B" comes from the four-string entry
                ' clicked above.
                Dim header As String = ("4B 410").PadRight(75) & vbCrLf
                For Each file As String In {first, second}
                    ' The second Save writes to the name given by the last Save As, and both files
                    ' must hold the unchanged text with the header inserted at offset 77.
                    Assert.Equal(sheet.Insert(77, header), IO.File.ReadAllText(file))
                Next
            End Sub)
    End Sub

    <Fact>
    Sub OpenRaisesAnOlderVersionAndKeepsANewerOne()
        ' "400" is below the form's version of 410 and "500" is above it.
        Dim older As String = SavedSheet("5B", "400")
        Dim newer As String = SavedSheet("5B", "500")
        UiHelper.Run(
            Sub(f)
                UiHelper.AnswerFile(older)
                f.OpenToolStripMenuItem.PerformClick()
                ' Opening the older file raises the version, marks the sheet changed and drops the
                ' header row, which leaves the three blank rows.
                Assert.Equal("410", f.VerTextBox.Text)
                Assert.Equal("1", f.ChangeLbl.Text)
                Assert.Equal(UiHelper.Blank & UiHelper.Blank & UiHelper.Blank, f.TabTextBox.Text)
                ' Answers are queued in the order the dialogs appear: the save prompt caused by
                ' the pending change, then the file dialog, then the newer-version notice.
                UiHelper.Answer("No")
                UiHelper.AnswerFile(newer)
                UiHelper.Answer("OK")
                f.OpenToolStripMenuItem.PerformClick()
                Assert.Equal("500", f.VerTextBox.Text)
                Assert.Equal("0", f.ChangeLbl.Text)
                Assert.Equal({"Save changes?", "The tablature sheet you are loading was created in a newer version of Tab Writer.  Consider installing the newest version."}, UiHelper.Messages)
            End Sub)
    End Sub

    <Fact>
    Sub AnUnknownFileOpensReadOnly()
        UiHelper.Run(
            Sub(f)
                ' Answering "OK" to the unknown-tablature prompt loads the raw text and disables
                ' saving, editing and the string choice.
                Dim file As String = UiHelper.OpenUnknownFile(f, "not a sheet" & vbCrLf, "OK")
                Assert.Equal("not a sheet" & vbCrLf, f.TabTextBox.Text)
                Assert.Equal("Tab Writer - " & Path.GetFileNameWithoutExtension(file) & " (Read Only)", f.Text)
                Assert.All({f.SaveToolStripMenuItem, f.SaveAsToolStripMenuItem, f.EditToolStripMenuItem, f.StringsToolStripMenuItem},
                           Sub(item) Assert.False(item.Enabled))
                Assert.Equal({"Unknown tablature has been loaded, select OK to open the tablature in read only mode"}, UiHelper.Messages)
            End Sub)
    End Sub

End Class
