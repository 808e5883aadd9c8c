''' <summary>
''' Checks how key presses edit a tablature sheet in the main form's text box. Each test builds or
''' opens a sheet, places the caret, presses keys through UiHelper and compares the whole text or
''' one row. Offsets are row * 77 + column, because each row is 75 characters plus a line break. The
''' first staff added to a new sheet starts at row 5.
''' </summary>
Public Class TypingTests

    Private Shared Function Row(ByVal f As FormMain, ByVal index As Integer) As String
        ' The 77 characters include the row's line break.
        Return f.TabTextBox.Text.Substring(index * 77, 77)
    End Function

    <Fact>
    Sub ATypedKeyOverwritesTheCharacterUnderTheCaret()
        UiHelper.Run(
            Sub(f)
                UiHelper.AddSixStringStaff(f)
                Dim before As String = f.TabTextBox.Text
                f.TabTextBox.Select(5 * 77 + 10, 0)
                UiHelper.Press(f.TabTextBox, Keys.D5, "5"c)
                ' The length is unchanged: column 10 of row 5 is overwritten, not pushed right.
                Assert.Equal(before.Remove(5 * 77 + 10, 1).Insert(5 * 77 + 10, "5"), f.TabTextBox.Text)
            End Sub)
    End Sub

    <Fact>
    Sub SpaceBackspaceAndDeleteMoveTheBarsNotesButNotItsBarLine()
        UiHelper.Run(
            Sub(f)
                UiHelper.AddSixStringStaff(f)
                f.TabTextBox.Select(5 * 77 + 20, 0)
                ' This puts a bar line at column 20, so the first bar spans columns 3 to 19.
                f.AddMeasureToolStripMenuItem.PerformClick()
                f.TabTextBox.Select(5 * 77 + 10, 0)
                UiHelper.Press(f.TabTextBox, Keys.D5, "5"c)
                Dim typed As String = Row(f, 5)
                Assert.StartsWith("e |-------5---------|---", typed)
                f.TabTextBox.Select(5 * 77 + 8, 0)
                ' A space before the note moves it from column 10 to 11, but the bar line at 20
                ' stays put.
                UiHelper.Press(f.TabTextBox, Keys.Space, " "c)
                Assert.Equal("e |--------5--------|" & typed.Substring(21), Row(f, 5))
                f.TabTextBox.Select(5 * 77 + 11, 0)
                ' Backspace at column 11 pulls the note back to column 10, which restores the
                ' typed row.
                UiHelper.Press(f.TabTextBox, Keys.Back, ChrW(8))
                Assert.Equal(typed, Row(f, 5))
                f.TabTextBox.Select(5 * 77 + 10, 0)
                ' Delete removes the note and fills the bar back in with dashes.
                UiHelper.Press(f.TabTextBox, Keys.Delete)
                Assert.Equal("e |-----------------|" & typed.Substring(21), Row(f, 5))
            End Sub)
    End Sub

    <Fact>
    Sub KeysOffTheStaffOnlyMoveTheCaretToItsNextColumn()
        UiHelper.Run(
            Sub(f)
                UiHelper.AddSixStringStaff(f)
                Dim sheet As String = f.TabTextBox.Text
                ' Column 1 lies in the "e |" label, so the caret only jumps to column 3.
                f.TabTextBox.Select(5 * 77 + 1, 0)
                UiHelper.Press(f.TabTextBox, Keys.D5, "5"c)
                Assert.Equal(5 * 77 + 3, f.TabTextBox.SelectionStart)
                ' Column 74 holds the closing bar line, so the caret moves on to the next row's
                ' column 3.
                f.TabTextBox.Select(5 * 77 + 74, 0)
                UiHelper.Press(f.TabTextBox, Keys.D5, "5"c)
                Assert.Equal(6 * 77 + 3, f.TabTextBox.SelectionStart)
                Assert.Equal(sheet, f.TabTextBox.Text)
            End Sub)
    End Sub

    <Fact>
    Sub EnterAndTabChangeNothing()
        UiHelper.Run(
            Sub(f)
                UiHelper.AddSixStringStaff(f)
                Dim sheet As String = f.TabTextBox.Text
                f.TabTextBox.Select(5 * 77 + 10, 0)
                UiHelper.Press(f.TabTextBox, Keys.Enter, ChrW(13))
                UiHelper.Press(f.TabTextBox, Keys.Tab, ChrW(9))
                Assert.Equal(sheet, f.TabTextBox.Text)
            End Sub)
    End Sub

    <Fact>
    Sub AReadOnlySheetTakesNoKey()
        UiHelper.Run(
            Sub(f)
                ' Each row here is 14 characters, so offset 20 falls inside the second row.
                UiHelper.OpenUnknownFile(f, String.Concat(Enumerable.Repeat("e |----5----|" & vbCrLf, 4)), "OK")
                Dim sheet As String = f.TabTextBox.Text
                f.TabTextBox.Select(20, 0)
                UiHelper.Press(f.TabTextBox, Keys.D5, "5"c)
                UiHelper.Press(f.TabTextBox, Keys.Space, " "c)
                UiHelper.Press(f.TabTextBox, Keys.Back, ChrW(8))
                UiHelper.Press(f.TabTextBox, Keys.Delete)
                Assert.Equal(sheet, f.TabTextBox.Text)
            End Sub)
    End Sub

End Class
