''' <summary>
''' Covers startup, exit, closing and the About box. One test exits after setting a window position
''' and a string code, then checks that a new FormMain comes back with that position and code.
''' Another answers "Yes" on close and checks that the file written has the header row at offset 77.
''' </summary>
Public Class StartTests

    <Fact>
    Sub StartOpensANewSheetWithTheVersionSet()
        UiHelper.Run(
            Sub(f)
                Assert.Equal(UiHelper.NewSheet, f.TabTextBox.Text)
                Assert.Equal("Tab Writer - New Tab Writer File", f.Text)
                Assert.Equal("410", f.VerTextBox.Text)
                Assert.Equal("0", f.ChangeLbl.Text)
            End Sub)
    End Sub

    <Fact>
    Sub ExitStoresThePositionAndStringCodeForTheNextStart()
        UiHelper.Run(
            Sub(f)
                f.SixToolStripMenuItem1.PerformClick()
                ' Moved after picking six strings, so both the position and the code must survive
                ' the restart.
                f.Location = New Drawing.Point(40, 50)
                UiHelper.Answer("No")
                f.ExitToolStripMenuItem.PerformClick()
                ' Choosing a string count counts as a change, so exiting asks to save, and "No"
                ' skips the file dialog.
                Assert.Equal({"Do You Want To Save The Changes To New Tab Writer File?"}, UiHelper.Messages)
                ' A new instance reads the stored position and code; adding a staff then gives the
                ' six-string labels without any entry being clicked.
                Using restarted As New FormMain()
                    restarted.Show()
                    Application.DoEvents()
                    Assert.Equal(New Drawing.Point(40, 50), restarted.Location)
                    Assert.Equal("6B", restarted.StringsLbl.Text)
                    restarted.AddScaleToolStripMenuItem1.PerformClick()
                    Assert.Equal(UiHelper.NewSheet & UiHelper.Staff("CGDAEB"), restarted.TabTextBox.Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Sub ClosingWithChangesAndYesSavesTheSheet()
        Dim file As String = UiHelper.TempSheet()
        UiHelper.Run(
            Sub(f)
                f.FiveToolStripMenuItem1.PerformClick()
                f.AddScaleToolStripMenuItem1.PerformClick()
                Dim sheet As String = f.TabTextBox.Text
                UiHelper.Answer("Yes")
                UiHelper.AnswerFile(file)
                f.Close()
                ' Closing with "Yes" writes the text with a "5B 410" header row at offset 77, the
                ' same layout as Save As.
                Assert.Equal(sheet.Insert(77, ("5B 410").PadRight(75) & vbCrLf), IO.File.ReadAllText(file))
            End Sub)
    End Sub

    <Fact>
    Sub AboutShowsTheTitleAndVersion()
        UiHelper.Run(
            Sub(f)
                f.AboutToolStripMenuItem.PerformClick()
                Application.DoEvents()
                ' Single fails unless exactly one About box is open after the click.
                Dim about As AboutBox1 = Application.OpenForms.OfType(Of AboutBox1)().Single()
                Assert.True(about.Visible)
                Assert.Equal("Tab Writer", about.LabelProductName.Text)
                Assert.Equal("Version 4.1.0.0", about.LabelVersion.Text)
                about.OKButton.PerformClick()
                Application.DoEvents()
                ' OK closes the box, so none remains among the open forms.
                Assert.Empty(Application.OpenForms.OfType(Of AboutBox1)())
            End Sub)
    End Sub

End Class
