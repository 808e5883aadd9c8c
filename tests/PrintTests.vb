''' <summary>
''' Checks that Page Setup changes the print document's default page settings and that printing a
''' tall sheet uses those settings. A PrintPage handler records the orientation of every page, so
''' the test can count pages and check each one.
''' </summary>
Public Class PrintTests

    <Fact>
    Sub PrintUsesThePageSetupAndPrintsALongSheetOnSeveralPages()
        UiHelper.Run(
            Sub(f)
                f.TwelveToolStripMenuItem1.PerformClick()
                ' Six twelve-string staffs make the sheet tall enough to need more than one page.
                For i As Integer = 1 To 6
                    f.AddScaleToolStripMenuItem1.PerformClick()
                Next
                UiHelper.AnswerWith(
                    Sub(setup)
                        UiHelper.Field(setup, "radio_landscape").Checked = True
                        UiHelper.Field(setup, "button_ok").PerformClick()
                    End Sub)
                f.PageSetupToolStripMenuItem.PerformClick()
                Assert.True(f.PrintDocument1.DefaultPageSettings.Landscape)
                Dim pages As New List(Of Boolean)
                ' Records each page's orientation, so the count also tells how many pages were
                ' printed.
                AddHandler f.PrintDocument1.PrintPage, Sub(sender, e) pages.Add(e.PageSettings.Landscape)
                UiHelper.AnswerWith(Sub(print) UiHelper.Field(print, "accept_button").PerformClick())
                f.PrintToolStripMenuItem.PerformClick()
                Assert.True(pages.Count > 1)
                Assert.All(pages, Sub(landscape) Assert.True(landscape))
            End Sub)
    End Sub

End Class
