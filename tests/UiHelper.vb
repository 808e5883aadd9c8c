' One form at a time: Mono's Windows Forms and its printer list are not safe across threads.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs FormMain as the program does, on a thread of its own, and answers the modal dialogs that
''' its menus open as a person would: each answer waits in a queue for the next dialog.
''' </summary>
Module UiHelper

    ''' <summary>A blank row of a sheet, and a new sheet: five of them.</summary>
    Public ReadOnly Blank As String = New String(" "c, 75) & vbCrLf
    Public ReadOnly NewSheet As String = String.Concat(Enumerable.Repeat(Blank, 5))

    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    ''' <summary>The text of every message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Shows a new FormMain on a new thread, with no stored settings, runs body with it and
    ''' disposes of it without the closing prompt. A message that starts with "error in", or a
    ''' dialog that no answer was queued for, fails the test.
    ''' </summary>
    Sub Run(ByVal body As Action(Of FormMain))
        Dim failure As Exception = Nothing
        Dim worker As New Threading.Thread(
            Sub()
                Dim ticker As New Timer With {.Interval = 40}
                Try
                    Messages.Clear()
                    Answers.Clear()
                    ClearSettings()
                    AddHandler ticker.Tick, AddressOf Tick
                    ticker.Start()
                    Dim f As New FormMain()
                    f.Show()
                    Application.DoEvents()
                    body(f)
                    f.Dispose()
                Catch ex As Exception
                    failure = ex
                Finally
                    ticker.Dispose()
                End Try
            End Sub)
        worker.SetApartmentState(Threading.ApartmentState.STA)
        worker.Start()
        worker.Join()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("error in") OrElse m = "unanswered")
    End Sub

    Private Sub ClearSettings()
        Try
            DeleteSetting("Tab Writer")
        Catch ex As ArgumentException
        End Try
    End Sub

    ''' <summary>Queues a click on the button with this caption, after typing entry into the dialog's text box.</summary>
    Sub Answer(ByVal caption As String, Optional ByVal entry As String = Nothing)
        Answers.Enqueue(
            Sub(d)
                If entry IsNot Nothing Then Find(Of TextBox)(d, Function(c) True).Text = entry
                Find(Of Button)(d, Function(b) b.Text.Replace("&", "") = caption).PerformClick()
            End Sub)
    End Sub

    ''' <summary>Queues the answer for an open or save dialog: the file name, then Open or Save.</summary>
    Sub AnswerFile(ByVal path As String)
        Answers.Enqueue(
            Sub(d)
                Dim dialog As Object = Field(d, "owner")
                Field(dialog, "fileNameComboBox").Text = path
                Field(dialog, "openSaveButton").PerformClick()
            End Sub)
    End Sub

    ''' <summary>Queues any other handling of the next dialog, given the dialog's component.</summary>
    Sub AnswerWith(ByVal handle As Action(Of Object))
        Answers.Enqueue(Sub(d) handle(Field(d, "owner")))
    End Sub

    ''' <summary>Reads a field that the type of o or one of its bases declares, public or not.</summary>
    Function Field(ByVal o As Object, ByVal name As String) As Object
        Dim t As Type = o.GetType()
        Do Until t Is Nothing
            Dim fi As FieldInfo = t.GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            If fi IsNot Nothing Then Return fi.GetValue(o)
            t = t.BaseType
        Loop
        Return Nothing
    End Function

    ''' <summary>A staff with a string row for each letter, top to bottom, and its blank row.</summary>
    Function Staff(ByVal letters As String) As String
        Dim rows As String = ""
        For Each letter As Char In letters
            rows &= letter & " |" & New String("-"c, 71) & "|" & vbCrLf
        Next
        Return rows & Blank
    End Function

    ''' <summary>Strings > Guitar > Six, then Edit > Add Tablature Staff: a staff whose first row is row 5.</summary>
    Sub AddSixStringStaff(ByVal f As FormMain)
        f.SixToolStripMenuItem2.PerformClick()
        f.AddScaleToolStripMenuItem1.PerformClick()
    End Sub

    ''' <summary>A new file name for a sheet in the temporary folder.</summary>
    Function TempSheet() As String
        Return Path.Combine(Path.GetTempPath(), "tw-" & Guid.NewGuid().ToString("N") & ".twf")
    End Function

    ''' <summary>The Strings entries, bass four to twelve, then guitar six to twelve.</summary>
    Function StringEntries(ByVal f As FormMain) As ToolStripMenuItem()
        Return {f.FourToolStripMenuItem1, f.FiveToolStripMenuItem1, f.SixToolStripMenuItem1, f.SevenToolStripMenuItem1,
                f.EightToolStripMenuItem1, f.TwelveToolStripMenuItem2, f.SixToolStripMenuItem2, f.SevenToolStripMenuItem2,
                f.EightToolStripMenuItem, f.TwelveToolStripMenuItem1}
    End Function

    ''' <summary>
    ''' Opens a new file of text that is no sheet, answers the read-only question with caption and
    ''' returns the file's path.
    ''' </summary>
    Function OpenUnknownFile(ByVal f As FormMain, ByVal text As String, ByVal caption As String) As String
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, text)
        AnswerFile(file)
        Answer(caption)
        f.OpenToolStripMenuItem.PerformClick()
        Return file
    End Function

    ''' <summary>
    ''' Presses a key in box as the keyboard does: key down, the character it types (if any), key up.
    ''' </summary>
    Sub Press(ByVal box As Control, ByVal key As Keys, Optional ByVal typed As Char = Nothing)
        Dim wndProc As MethodInfo = box.GetType().GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
        wndProc.Invoke(box, {Message.Create(box.Handle, &H100, New IntPtr(key), IntPtr.Zero)})
        If typed <> Nothing Then wndProc.Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(AscW(typed)), IntPtr.Zero)})
        wndProc.Invoke(box, {Message.Create(box.Handle, &H101, New IntPtr(key), IntPtr.Zero)})
        Application.DoEvents()
    End Sub

    Function Find(Of T As Control)(ByVal parent As Control, ByVal match As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso match(CType(c, T)) Then Return CType(c, T)
            Dim inner As T = Find(c, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each d As Form In Application.OpenForms
            If TypeOf d Is FormMain OrElse TypeOf d Is AboutBox1 OrElse Not d.Visible Then Continue For
            Dim text As Object = Field(d, "msgbox_text")
            If text IsNot Nothing Then Messages.Add(text)
            If Answers.Count > 0 Then
                Answers.Dequeue()(d)
            Else
                Messages.Add("unanswered")
                d.Close()
            End If
            Exit For
        Next
    End Sub

End Module
