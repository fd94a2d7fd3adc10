' Windows form that lists the machine's drives and, when one is selected, shows its partition
' alignment and write-cache state in coloured labels; the trim button passes the chosen drive name
' to TrimFreeSpace.
Imports System.IO
Imports System.Runtime.InteropServices
Public Class SSDTool

  Private Sub btnTrim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrim.Click
    ' An empty selection is rejected; the full name such as C:\ is passed on because TrimFreeSpace
    ' appends its scratch file name directly to it.
    If cboDrives.Text = "" Then
      MsgBox("Please select a drive first", MsgBoxStyle.Information)
    Else
      TrimFreeSpace(cboDrives.Text)
    End If

  End Sub

  Private Sub SSDTool_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
  'Add all drives to the combobox list
    FillDriveList()
  End Sub

  Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
    Application.Exit()
  End Sub

  Private Sub cboDrives_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDrives.SelectedIndexChanged
    Dim intWriteCache As Integer
    CheckAlignment()

    ' Only the letter and colon are passed, so C:\ becomes C:; a value other than -1, 0 or 1
    ' leaves the label as it was.
    intWriteCache = Cache.GetCache(Strings.Left(cboDrives.Text, 2))
    Select Case intWriteCache
      Case -1 'Error
        lblCache.Visible = False
      Case 0 'Disabled
        lblCache.Text = "Write cache disabled"
        lblCache.ForeColor = Color.Red
        lblCache.Visible = True
      Case 1 'Enabled
        lblCache.Text = "Write cache enabled"
        lblCache.ForeColor = Color.Green
        lblCache.Visible = True
    End Select

  End Sub

  Private Sub CheckAlignment()
    'Return the alignment number on the selected drive
    Dim lngResult As Long
    Dim blnAligned As Boolean

    lngResult = Alignment.GetAlignment(Strings.Left(cboDrives.Text, 2))
    ' A zero result is treated as no reading and hides the label.
    If lngResult = 0 Then
      lblAlignment.Visible = False
      Exit Sub
    End If
    ' Offsets on 4096-byte boundaries count as aligned: 1048576 Mod 4096 = 0 is OK, while 32256
    ' Mod 4096 = 3584 is bad.
    blnAligned = (lngResult Mod 4096 = 0)
    If blnAligned Then
      lblAlignment.Text = "Alignment OK. Offset: " & Alignment.FormatOffset(lngResult)
      lblAlignment.ForeColor = Color.Green
    Else
      lblAlignment.Text = "Alignment Bad. Offset: " & Alignment.FormatOffset(lngResult)
      lblAlignment.ForeColor = Color.Red
    End If
    lblAlignment.Visible = True

  End Sub

  Private Sub FillDriveList()
    'Quick function to get drives from the drive list
    Dim Drive As IO.DriveInfo

    For Each Drive In My.Computer.FileSystem.Drives
      cboDrives.Items.Add(Drive.Name)
    Next

  End Sub
End Class
