Public Class SheetTests

    Private Shared ReadOnly Blank As String = New String(" "c, 75) & vbCrLf

    Private Shared Function StaffRow(ByVal letter As String) As String
        Return letter & " |" & New String("-"c, 71) & "|" & vbCrLf
    End Function

    <Fact>
    Sub AddTablatureStaffAppendsTheSixStringGuitarStaff()
        UiHelper.Run(
            Sub(f)
                f.NewToolStripMenuItem.PerformClick()
                f.SixToolStripMenuItem2.PerformClick()
                f.AddScaleToolStripMenuItem1.PerformClick()
                Dim expected As String = String.Concat(Enumerable.Repeat(Blank, 5))
                For Each letter As String In {"e", "b", "G", "D", "A", "E"}
                    expected &= StaffRow(letter)
                Next
                Assert.Equal(expected & Blank, f.TabTextBox.Text)
            End Sub)
    End Sub

End Class
