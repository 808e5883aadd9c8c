Imports System.IO.IsolatedStorage
Imports System.IO
Imports Microsoft.Win32
Imports System.ComponentModel

Imports System.Drawing.Printing
Imports System.Media
Imports System.Threading.Thread


Partial Public Class FormMain
	Inherits System.Windows.Forms.Form

    'Declare Variables valid to the application
    Dim Version As String = "410"   'app version

    'Global Variables
    Dim StringNumber As Single = 1
    ''' <summary>
    ''' Open sets this to "B" for bass string codes and "G" for guitar codes, and back to "a" when
    ''' the header holds no recognised code.
    ''' </summary>
    Dim InstType As String = "a"
    ''' <summary>
    ''' True only while an opened sheet with an unrecognised header is kept read-only. New and Open
    ''' set it back to False.
    ''' </summary>
    Dim DisableBox As Boolean = False

    'For demo message
    Dim EndZ As Single = 0

    'Alternate play
    Dim NumberOfRepeats As Single = 0
    Dim Repeats As Single = 0
    Dim RepeatTest As String = ""
    Dim Num As Boolean = False
    Dim SelectedItem As String = "0"
    Dim StopPlaying As Single = 0

    'MsgBoxes to alert user to potential errors
    Dim msgUnknownTab As String = "Unknown tablature has been loaded, select OK to open the tablature in read only mode"
    Dim msgUpgradeNeedsStrings As String = "You must select a string number for this tablature to complete the upgrade"
    Dim msgStaffNeedsStrings As String = "You must select your number of strings to add a staff"
    Dim msgDividerNeedsStrings As String = "You must select your number of strings to add a divider"
    Dim msgUpgraded As String = "Your tablature file has been upgraded to the latest version"
    Dim msgDividerNeedsTopLine As String = "Place the cursor on the top line of the staff you want to add the divider to"
    ''' <summary>
    ''' Remove Divider shows this when NoStringCount is 1, that is, after opening a file whose
    ''' header held no recognised string code.
    ''' </summary>
    Dim msgRemoveDividerNeedsStrings As String = "You must select your number of strings before removing a divider"
    Dim msgUpgradedNewName As String = "Your tablature file has been upgraded to the latest version with a new name"
    Dim msgRemoveFirstLine As String = "You can not remove the first line of the tablature"
    Dim msgNotUpgraded As String = "Your tablature file has not been upgraded"
    Dim msgRemoveStaffLine As String = "You can not remove any line of the tablature staff"
    Dim msgAddStaffLine As String = "You can not add any lines to the tablature staff"
    Dim msgNotANumber As String = "You must enter a number"
    ''' <summary>
    ''' Shown when the first carriage return in the 77 characters read from the caret is not at
    ''' position 3 to 73. This includes a read with no carriage return.
    ''' </summary>
    Dim msgRemoveOuterDivider As String = "You can not remove the first or last divider"

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

End Class
