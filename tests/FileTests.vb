Public Class FileTests

    Private Shared Function TempSheet() As String
        Return Path.Combine(Path.GetTempPath(), "tw-" & Guid.NewGuid().ToString("N") & ".twf")
    End Function

    <Fact>
    Sub SaveAsEditSaveAndOpenKeepTheStringCodeAndTheEdits()
        Dim file As String = TempSheet()
        UiHelper.Run(
            Sub(f)
                f.SixToolStripMenuItem2.PerformClick()
                f.AddScaleToolStripMenuItem1.PerformClick()
                UiHelper.AnswerFile(file)
                f.SaveAsToolStripMenuItem.PerformClick()
                Dim saved As String = IO.File.ReadAllText(file)
                Assert.Equal("6G", saved.Substring(77, 2))
                Assert.Equal("410", saved.Substring(80, 3))
                Assert.Equal(f.TabTextBox.Text.Length + 77, saved.Length)
                Assert.Equal("Tab Writer - " & Path.GetFileNameWithoutExtension(file), f.Text)
                Assert.Equal("0", f.ChangeLbl.Text)
                f.TabTextBox.Select(5 * 77 + 10, 0)
                UiHelper.Press(f.TabTextBox, Keys.D7, "7"c)
                Dim edited As String = f.TabTextBox.Text
                f.SaveToolStripMenuItem.PerformClick()
                f.NewToolStripMenuItem.PerformClick()
                UiHelper.AnswerFile(file)
                f.OpenToolStripMenuItem.PerformClick()
                Assert.Equal(edited, f.TabTextBox.Text)
                Assert.Equal("7", edited.Substring(5 * 77 + 10, 1))
                Assert.Equal("6G", f.StringsLbl.Text)
            End Sub)
    End Sub

End Class
