<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form's Dispose still runs if disposing the component
        ' container throws, so the window handle and the base resources are released either way.
        Try
            ' The container is disposed only when disposing is True, meaning Dispose was called
            ' explicitly. When disposing is False the call comes from finalization, where other
            ' managed objects may already be finalized, so they are left alone. The Nothing check
            ' covers a form that never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs on every path out of the Try block, whether or not components were
            ' disposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls and components are Friend, so any code in the same assembly can reach them.
    ''' Because they are declared WithEvents, any handler bound through a Handles clause follows the
    ''' field: assigning a new object moves those handlers onto it, and each field is Nothing until
    ''' it is assigned.
    ''' </summary>
    Friend WithEvents TabTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FourStringBTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddMeasureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddScaleToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PipeTxtBox As System.Windows.Forms.TextBox
    Friend WithEvents StringsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StringsLbl As System.Windows.Forms.Label
    Friend WithEvents SixStringGTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The print and page-setup dialogs and the PrintDocument are components rather than controls,
    ''' so they do not appear on the form's surface. Through WithEvents, the PrintDocument's events
    ''' such as PrintPage can be handled with a Handles clause.
    ''' </summary>
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The save dialog and the open dialog declared further down are separate objects, so settings
    ''' such as a file name chosen in one are not shared with the other.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpaceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AddWhiteSpaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ChangeLbl As System.Windows.Forms.Label
    Friend WithEvents RemoveTablatureDividerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DashTxtBox As System.Windows.Forms.TextBox
    Friend WithEvents FiveStringBTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SevenStringGTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TwelveStringGTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileNameLbl As System.Windows.Forms.Label
    Friend WithEvents RemoveLineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StringNumTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The two buttons are the only Button controls declared, and they sit alongside the menu items
    ''' as WithEvents fields.
    ''' </summary>
    Friend WithEvents btnAltPlay As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents BassToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FourToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FiveToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SixToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SevenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EightToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TwelveToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuitarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SixToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SevenToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TwelveToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EightStringGTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TwelveStringBTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EightStringBTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SevenStringBTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SixStringBTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSpace As System.Windows.Forms.TextBox
    Friend WithEvents VerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FixStaffTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BassNotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GuitarNotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TempTextBox As System.Windows.Forms.TextBox

#Region "Variables"

    ''' <summary>
    ''' These fields are Public, so any code holding a reference to the form can read or change
    ''' them. PX and PY start at 0 and PSize starts as Nothing.
    ''' </summary>
    Public PX As Single
    Public PY As Single
    Public PSize As String

    'File Saving and Loading Variables
    Dim FileTitle As String
    ''' <summary>
    ''' A Dim at class level in Visual Basic declares a Private field, so unlike the Public fields
    ''' nearby this one is visible only inside FormMain.
    ''' </summary>
    Dim saveFileName As String
    Dim strCommandLine As String

    'Updates
    Public Upgrade As Single

    'Variables for testing the position of the cursor in the textbox
    Public PositionStart As Integer
    ''' <summary>
    ''' PositionEnd is a Boolean and starts as False, even though it sits beside the Integer
    ''' PositionStart.
    ''' </summary>
    Public PositionEnd As Boolean
    ''' <summary>
    ''' numofstrings is a Single, so it holds a floating-point value starting at 0 rather than an
    ''' integer count.
    ''' </summary>
    Public numofstrings As Single

    Public stringopennote As String

    'Key Presses
    Public Backspace As Boolean
    ''' <summary>
    ''' ChkKey and CtrlKey are private Booleans that both start as False.
    ''' </summary>
    Dim ChkKey As Boolean
    Dim CtrlKey As Boolean
    Public Delete As Boolean
    Dim FN As String
    Public fretnumber As String

    Public KeyType As String

    Public Space As Boolean
    ''' <summary>
    ''' In Visual Basic .NET the As clause applies to every name in the list, so T1 and
    ''' NoStringCount are both Integer and both start at 0.
    ''' </summary>
    Dim T1, NoStringCount As Integer
    Dim FileVersion As String

    'Repeat Sectons
    Public CursorLocation As Integer
    Public PositionHolder As Integer
    ''' <summary>
    ''' Repeatstart is a Single and CursorLocation and PositionHolder are Integers, so mixing them
    ''' in arithmetic widens the result to Single.
    ''' </summary>
    Public Repeatstart As Single

    'Moving Cursor
    Public MovingZ As Single

    ''' <summary>
    ''' Test is a Public String that starts as Nothing, not as an empty string.
    ''' </summary>
    Public Test As String

    '#################Tab Change#################

#End Region

End Class
