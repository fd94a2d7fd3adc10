' One test a job, through the SSDTool form as the program makes it. The tests share one
' Application and the KERNEL32_DISKS variable, so they sit in one class and run one at a time.
Public Class SSDToolTests

  Private Shared Function ShowForm() As SSDTool
    Dim frm As New SSDTool()
    frm.Show()
    Return frm
  End Function

  ' Runs the action, closes the message box it shows and answers that box's title.
  Private Shared Function MessageTitle(ByVal action As Action) As String
    Dim strTitle As String = Nothing
    ' The timer polls every 100 ms while action() runs. On each tick it takes the first open form
    ' that is not an SSDTool, records its title and closes it. If no such form ever appears,
    ' strTitle stays Nothing.
    Dim tmr As New Timer With {.Interval = 100}
    AddHandler tmr.Tick, Sub()
                           For Each frm As Form In Application.OpenForms
                             If TypeOf frm IsNot SSDTool Then
                               strTitle = frm.Text
                               frm.Close()
                               Exit For
                             End If
                           Next
                         End Sub
    tmr.Start()
    action()
    ' Disposing only after action() returns stops any further ticks, so a later test's forms are
    ' never touched.
    tmr.Dispose()
    Return strTitle
  End Function

  ' Shows the form with the given disk table and chooses the drive "/".
  Private Shared Function ChooseRoot(ByVal strTable As String) As SSDTool
    ' The table goes to a fresh temp file, and its path is set in KERNEL32_DISKS before ShowForm,
    ' so it is already in place when the form is built.
    Dim strFile As String = Path.GetTempFileName()
    File.WriteAllText(strFile, strTable)
    Environment.SetEnvironmentVariable("KERNEL32_DISKS", strFile)
    Dim frm As SSDTool = ShowForm()
    Dim cbo As ComboBox = frm.Controls("cboDrives")
    ' IndexOf gives -1 when "/" is not listed, which leaves no drive chosen.
    cbo.SelectedIndex = cbo.Items.IndexOf("/")
    Return frm
  End Function

  <Fact>
  Public Sub StartShowsFormWithPictureAndIcon()
    Using frm As SSDTool = ShowForm()
      Assert.True(frm.Visible)
      Assert.Equal("SSD Tool 0.95", frm.Text)
      Assert.NotNull(CType(frm.Controls("PictureBox1"), PictureBox).Image)
      Assert.NotNull(frm.Icon)
    End Using
  End Sub

  <Fact>
  Public Sub LoadListsEachDrive()
    Using frm As SSDTool = ShowForm()
      Dim cbo As ComboBox = frm.Controls("cboDrives")
      ' Both the names and their order must match DriveInfo.GetDrives.
      Assert.Equal(DriveInfo.GetDrives().Select(Function(d) d.Name), cbo.Items.Cast(Of String)())
    End Using
  End Sub

  <Fact>
  Public Sub TrimWithoutDriveAsksForOne()
    Using frm As SSDTool = ShowForm()
      Dim btn As Button = frm.Controls("btnTrim")
      ' MsgBox without a title is titled with the program's name.
      Assert.Equal("SSDTool", MessageTitle(AddressOf btn.PerformClick))
      ' The path is relative, so this checks the current working directory.
      Assert.False(File.Exists("SSDTool.trm"))
    End Using
  End Sub

  <Fact>
  Public Sub TrimFillsAndFreesTheDrive()
    ' The trailing "/" lets strDrive & "SSDTool.trm" name a file inside this new, empty directory.
    Dim strDrive As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName & "/"
    Assert.Equal("Trim Sent", MessageTitle(Sub() TrimFreeSpace(strDrive)))
    Assert.False(File.Exists(strDrive & "SSDTool.trm"))

    ' With the file already present, the second run must stop with "Cannot continue" and leave its
    ' contents as they were.
    File.WriteAllText(strDrive & "SSDTool.trm", "kept")
    Assert.Equal("Cannot continue", MessageTitle(Sub() TrimFreeSpace(strDrive)))
    Assert.Equal("kept", File.ReadAllText(strDrive & "SSDTool.trm"))
  End Sub

  ''' <summary>
  ''' Each row is drive, offset, cache flag. For example, 1048576 / 1024 gives "1024 KB" with the
  ''' cache flag 1, shown green, while 32256 / 1024 gives "31.5 KB" with flag 0, shown red.
  ''' </summary>
  <Theory>
  <InlineData("/ 1048576 1", "Alignment OK. Offset: 1024 KB", "Write cache enabled", "Green")>
  <InlineData("/ 32256 0", "Alignment Bad. Offset: 31.5 KB", "Write cache disabled", "Red")>
  Public Sub ChoosingDriveShowsAlignmentAndCache(ByVal strTable As String, ByVal strAlignment As String, ByVal strCache As String, ByVal strColour As String)
    Using frm As SSDTool = ChooseRoot(strTable)
      Dim lblAlignment As Label = frm.Controls("lblAlignment")
      Dim lblCache As Label = frm.Controls("lblCache")
      Assert.True(lblAlignment.Visible And lblCache.Visible)
      Assert.Equal(strAlignment, lblAlignment.Text)
      Assert.Equal(strCache, lblCache.Text)
      Assert.Equal(Color.FromName(strColour), lblAlignment.ForeColor)
      Assert.Equal(Color.FromName(strColour), lblCache.ForeColor)
    End Using
  End Sub

  <Fact>
  Public Sub DriveMissingFromTableHidesLabels()
    ' The table's only row is for "/other", so "/" has no entry.
    Using frm As SSDTool = ChooseRoot("/other 1048576 1")
      Assert.False(frm.Controls("lblAlignment").Visible)
      Assert.False(frm.Controls("lblCache").Visible)
    End Using
  End Sub

  <Fact>
  Public Sub CloseEndsTheApplication()
    ' No Using block here, because clicking Quit is what must close the form and leave
    ' Application.OpenForms empty.
    Dim frm As SSDTool = ShowForm()
    CType(frm.Controls("btnQuit"), Button).PerformClick()
    Assert.False(frm.Visible)
    Assert.Empty(Application.OpenForms)
  End Sub

End Class
