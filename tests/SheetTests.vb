''' <summary>
''' Exercises the sheet-editing commands: starting a new sheet, choosing a string count, adding
''' staffs, adding and removing dividers, inserting and removing blank rows, and copying. A new
''' sheet is five blank rows, each 75 characters plus CR LF, so a staff added to it starts at row 5.
''' Positions are written as row*77+column. Refused edits show a message box, which UiHelper
''' answers, and leave the text exactly as it was.
''' </summary>
Public Class SheetTests

    <Fact>
    Sub NewAsksToSaveChangesThenGivesABlankSheet()
        UiHelper.Run(
            Sub(f)
                UiHelper.AddSixStringStaff(f)
                UiHelper.Answer("No")
                f.NewToolStripMenuItem.PerformClick()
                Assert.Equal({"Save changes?"}, UiHelper.Messages)
                Assert.Equal(UiHelper.NewSheet, f.TabTextBox.Text)
                Assert.Equal("Tab Writer - New Tab Writer File", f.Text)
                Assert.Equal("0", f.ChangeLbl.Text)
                Assert.All(UiHelper.StringEntries(f), Sub(entry) Assert.True(entry.Enabled))
            End Sub)
    End Sub

    <Fact>
    Sub EachStringsEntrySetsItsCodeAndInstrumentAndUnchecksTheOthers()
        ' Listed in the same order as UiHelper.StringEntries. The text after the first character
        ' is what InstType is expected to hold.
        Dim codes As String() = {"4B", "5B", "6B", "7B", "8B", "XB", "6G", "7G", "8G", "XG"}
        UiHelper.Run(
            Sub(f)
                Dim entries As ToolStripMenuItem() = UiHelper.StringEntries(f)
                ' All entries start checked, and each one is unchecked just before its click, so
                ' the inner loop proves that the click checks its own entry and clears every
                ' other.
                For Each entry As ToolStripMenuItem In entries
                    entry.Checked = True
                Next
                For i As Integer = 0 To entries.Length - 1
                    entries(i).Checked = False
                    entries(i).PerformClick()
                    Assert.Equal(codes(i), f.StringsLbl.Text)
                    Assert.Equal(codes(i), f.StringNumTextBox.Text)
                    Assert.Equal(codes(i).Substring(1), UiHelper.Field(f, "InstType"))
                    For j As Integer = 0 To entries.Length - 1
                        Assert.Equal(i = j, entries(j).Checked)
                    Next
                    ' Restores the check so the next iteration starts with every entry checked
                    ' again.
                    entries(i).Checked = True
                Next
            End Sub)
    End Sub

    <Fact>
    Sub AddTablatureStaffAppendsTheChosenStaff()
        ' Row labels of each staff from top to bottom, one set for each entry in StringEntries
        ' order.
        Dim letters As String() = {"GDAE", "GDAEB", "CGDAEB", "FCGDAEB", "GgDdAaEe", "GggDddAaaEee",
                                   "ebGDAE", "ebGDAEB", "ebGDAEBF", "eeBBgGdDaAeE"}
        UiHelper.Run(
            Sub(f)
                Dim entries As ToolStripMenuItem() = UiHelper.StringEntries(f)
                For i As Integer = 0 To entries.Length - 1
                    ' After the first pass New asks to save the added staff, and "No" discards it
                    ' so each staff is compared against a fresh sheet.
                    UiHelper.Answer("No")
                    f.NewToolStripMenuItem.PerformClick()
                    entries(i).PerformClick()
                    f.AddScaleToolStripMenuItem1.PerformClick()
                    Assert.Equal(UiHelper.NewSheet & UiHelper.Staff(letters(i)), f.TabTextBox.Text)
                Next
            End Sub)
    End Sub

    <Fact>
    Sub AddTablatureStaffThreeTimesGivesThreeStaffs()
        UiHelper.Run(
            Sub(f)
                f.SixToolStripMenuItem2.PerformClick()
                For i As Integer = 1 To 3
                    f.AddScaleToolStripMenuItem1.PerformClick()
                Next
                Dim staff As String = UiHelper.Staff("ebGDAE")
                Assert.Equal(UiHelper.NewSheet & staff & staff & staff, f.TabTextBox.Text)
            End Sub)
    End Sub

    <Fact>
    Sub AddTablatureStaffAfterAnUnknownFileWaitsForAStringCount()
        UiHelper.Run(
            Sub(f)
                ' Answering "Cancel" at the read-only prompt leaves an empty box titled as a new
                ' file, with no string count chosen.
                Dim file As String = UiHelper.OpenUnknownFile(f, "not a sheet" & vbCrLf, "Cancel")
                Assert.Equal("", f.TabTextBox.Text)
                Assert.Equal("Tab Writer - New Tab Writer File", f.Text)
                ' Save asks for a name, and cancelling that dialog marks the sheet changed.
                UiHelper.Answer("Cancel")
                f.SaveToolStripMenuItem.PerformClick()
                Assert.Equal("1", f.ChangeLbl.Text)
                ' The cancelled save did not touch the unknown file on disk.
                Assert.Equal("not a sheet" & vbCrLf, IO.File.ReadAllText(file))
                UiHelper.Answer("OK")
                ' With no string count chosen, adding a staff only shows the reminder message.
                f.AddScaleToolStripMenuItem1.PerformClick()
                Assert.Equal("", f.TabTextBox.Text)
                UiHelper.Answer("No")
                ' New restores the blank rows but still selects no string count, so the next add
                ' shows the reminder a second time.
                f.NewToolStripMenuItem.PerformClick()
                UiHelper.Answer("OK")
                f.AddScaleToolStripMenuItem1.PerformClick()
                Assert.Equal(UiHelper.NewSheet, f.TabTextBox.Text)
                Assert.Equal(2, UiHelper.Messages.Where(Function(m) m = "You must select your number of strings to add a staff").Count)
                f.SevenToolStripMenuItem2.PerformClick()
                f.AddScaleToolStripMenuItem1.PerformClick()
                Assert.Equal(UiHelper.NewSheet & UiHelper.Staff("ebGDAEB"), f.TabTextBox.Text)
            End Sub)
    End Sub

    <Fact>
    Sub AddAndRemoveTablatureDividerOnTheStaffsFirstRowOnly()
        UiHelper.Run(
            Sub(f)
                UiHelper.AddSixStringStaff(f)
                Dim plain As String = f.TabTextBox.Text
                ' Row 6 is the staff's second row; only row 5, its top row, is accepted.
                f.TabTextBox.Select(6 * 77 + 30, 0)
                UiHelper.Answer("OK")
                f.AddMeasureToolStripMenuItem.PerformClick()
                Assert.Equal({"Place the cursor on the top line of the staff you want to add the divider to"}, UiHelper.Messages)
                Assert.Equal(plain, f.TabTextBox.Text)
                f.TabTextBox.Select(5 * 77 + 30, 0)
                f.AddMeasureToolStripMenuItem.PerformClick()
                Dim divided As String = plain
                For r As Integer = 5 To 10
                    ' A divider replaces column 30 with "|" in each of the six staff rows, 5
                    ' through 10.
                    divided = divided.Remove(r * 77 + 30, 1).Insert(r * 77 + 30, "|")
                Next
                Assert.Equal(divided, f.TabTextBox.Text)
                f.TabTextBox.Select(5 * 77 + 30, 0)
                f.RemoveTablatureDividerToolStripMenuItem.PerformClick()
                Assert.Equal(plain, f.TabTextBox.Text)
            End Sub)
    End Sub

    <Fact>
    Sub RemoveDividerRefusesTheStaffsEnds()
        UiHelper.Run(
            Sub(f)
                UiHelper.AddSixStringStaff(f)
                Dim plain As String = f.TabTextBox.Text
                ' Columns 2 and 74 hold the staff's first and last dividers, and both removals are
                ' refused.
                For Each column As Integer In {2, 74}
                    f.TabTextBox.Select(5 * 77 + column, 0)
                    UiHelper.Answer("OK")
                    f.RemoveTablatureDividerToolStripMenuItem.PerformClick()
                Next
                Assert.Equal(Enumerable.Repeat("You can not remove the first or last divider", 2), UiHelper.Messages)
                Assert.Equal(plain, f.TabTextBox.Text)
            End Sub)
    End Sub

    <Fact>
    Sub AddBlankLinesInsertsRowsAtTheCaretsRow()
        UiHelper.Run(
            Sub(f)
                UiHelper.AddSixStringStaff(f)
                Dim sheet As String = f.TabTextBox.Text
                ' Rows above row 2 are blank, so inserting two blank rows there gives the same
                ' text as putting them in front.
                f.TabTextBox.Select(2 * 77 + 10, 0)
                UiHelper.Answer("OK", "2")
                f.AddWhiteSpaceToolStripMenuItem.PerformClick()
                Assert.Equal(UiHelper.Blank & UiHelper.Blank & sheet, f.TabTextBox.Text)
                sheet = f.TabTextBox.Text
                f.TabTextBox.Select(2 * 77 + 10, 0)
                ' A non-numeric count is rejected with a message, and nothing is inserted.
                UiHelper.Answer("OK", "two")
                UiHelper.Answer("OK")
                f.AddWhiteSpaceToolStripMenuItem.PerformClick()
                ' After the insert the staff occupies rows 7–12, so row 8 lies inside it and is
                ' refused.
                f.TabTextBox.Select(8 * 77 + 10, 0)
                UiHelper.Answer("OK", "2")
                UiHelper.Answer("OK")
                f.AddWhiteSpaceToolStripMenuItem.PerformClick()
                Assert.Equal({"You must enter a number", "You can not add any lines to the tablature staff"}, UiHelper.Messages)
                Assert.Equal(sheet, f.TabTextBox.Text)
            End Sub)
    End Sub

    <Fact>
    Sub RemoveLineRemovesABlankRowButNotTheFirstOrAStaffRow()
        UiHelper.Run(
            Sub(f)
                UiHelper.AddSixStringStaff(f)
                Dim sheet As String = f.TabTextBox.Text
                ' Removing blank row 2 shifts everything up by one row, which is 77 characters.
                f.TabTextBox.Select(2 * 77 + 10, 0)
                f.RemoveLineToolStripMenuItem.PerformClick()
                Assert.Equal(sheet.Substring(77), f.TabTextBox.Text)
                sheet = f.TabTextBox.Text
                ' Row 0 is refused as the first row, and row 5 now lies inside the staff, which
                ' has moved to rows 4–9.
                For Each caret As Integer In {10, 5 * 77 + 10}
                    f.TabTextBox.Select(caret, 0)
                    UiHelper.Answer("OK")
                    f.RemoveLineToolStripMenuItem.PerformClick()
                Next
                Assert.Equal({"You can not remove the first line of the tablature", "You can not remove any line of the tablature staff"}, UiHelper.Messages)
                Assert.Equal(sheet, f.TabTextBox.Text)
            End Sub)
    End Sub

    <Fact>
    Sub SelectAllAndCopyPutTheWholeSheetOnTheClipboard()
        UiHelper.Run(
            Sub(f)
                UiHelper.AddSixStringStaff(f)
                ' The clipboard is cleared before each copy, so a stale copy cannot pass the
                ' second round.
                For i As Integer = 1 To 2
                    Clipboard.Clear()
                    f.SelectAllToolStripMenuItem.PerformClick()
                    f.CopyToolStripMenuItem.PerformClick()
                    Assert.Equal(f.TabTextBox.Text, Clipboard.GetText())
                Next
            End Sub)
    End Sub

End Class
