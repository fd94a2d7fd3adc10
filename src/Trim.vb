Imports System.IO

Module Trim
  Public Sub TrimFreeSpace(ByVal strDrive) 'Trim the free space on the drive by creating a file that uses all the space
    Dim dif As DriveInfo = New DriveInfo(strDrive) 'Create handle to drive
    ' strDrive must end in a backslash, giving for example "C:\SSDTool.trm".
    Dim strScratchFileName As String = strDrive & "SSDTool.trm" 'Temp filename to save to
    Dim fhTempFile As FileStream
    Dim bigint As Long
    Dim Err_Creating_Trim_File As Boolean

    If File.Exists(strScratchFileName) Then 'If file exists, don't overwrite it (about to be deleted, this is just for sanity check)
      MsgBox("File " & strScratchFileName & " already exists.", MsgBoxStyle.Exclamation, "Cannot continue")
    Else
      Err_Creating_Trim_File = False
      Try
        ' CreateNew fails if the file appeared since the check above, so an existing file is never
        ' overwritten.
        fhTempFile = New FileStream(strScratchFileName, FileMode.CreateNew, FileAccess.Write) 'Create new file handle
      Catch
        Select Case Err.Number
          Case 5 'Permission denied
            MsgBox("If you are trying to trim your Windows drive then you must run this tool as an administrator." & vbCrLf & vbCrLf & "Please close the tool, right click it and choose Run as Administrator and try again.", MsgBoxStyle.Exclamation, "Write Permission Denied.")
          Case Else
            MsgBox(Err.Number.ToString & ": " & Err.Description, MsgBoxStyle.Exclamation, "Unknown Error")
        End Select
        Err_Creating_Trim_File = True
      End Try

      If Not Err_Creating_Trim_File Then 'keep 200m free
        ' 209715200 is 200 × 1024 × 1024 bytes, so with 10 GB free the file takes all but those
        ' 200 MB.
        bigint = (dif.AvailableFreeSpace - 209715200)
        If bigint < 1 Then 'if less than 200mb available, bailout
          MsgBox("This tool can only trim drives with more than 200mb of free space", MsgBoxStyle.Exclamation, "Insufficient free disk space")
          Err_Creating_Trim_File = True
        Else 'OK, all is good.
          Try
            fhTempFile.SetLength(bigint) 'Set the file size to be whole freespace (less 200mb)
          Catch
            MsgBox(Err.Number.ToString & ": " & Err.Description, MsgBoxStyle.Exclamation, "Unknown Error")
            Err_Creating_Trim_File = True
          End Try
        End If
        ' The handle is closed before the delete, since an open file cannot be removed.
        fhTempFile.Close() 'add release the file
        File.Delete(strScratchFileName) 'delete the file to free space for SSD
        If Not Err_Creating_Trim_File Then MsgBox("You may now close this program.  Your drive will do the rest of the work!", MsgBoxStyle.Information, "Trim Sent")
      End If
    End If
  End Sub

End Module
