Module Alignment
  Private Const GENERIC_READ As Integer = &H80000000
  Private Const FILE_SHARE_READ_WRITE As Integer = 3 'FILE_SHARE_READ Or FILE_SHARE_WRITE
  Private Const OPEN_EXISTING As Integer = 3
  Private Const IOCTL_DISK_GET_PARTITION_INFO_EX As Integer = &H70048

  Private Declare Function CreateFile Lib "kernel32" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As IntPtr) As IntPtr
  Private Declare Function DeviceIoControl Lib "kernel32" (ByVal hDevice As IntPtr, ByVal dwIoControlCode As Integer, ByVal lpInBuffer As IntPtr, ByVal nInBufferSize As Integer, ByVal lpOutBuffer() As Byte, ByVal nOutBufferSize As Integer, ByRef lpBytesReturned As Integer, ByVal lpOverlapped As IntPtr) As Boolean
  Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As IntPtr) As Boolean

  Friend Function QueryVolume(ByVal strDrive As String, ByVal intIoControlCode As Integer, ByVal bytAnswer() As Byte) As Boolean
    'Open the volume (e.g. "\\.\C:"), ask it intIoControlCode into bytAnswer, then close it
    Dim hVolume As IntPtr
    Dim intReturned As Integer

    hVolume = CreateFile("\\.\" & strDrive, GENERIC_READ, FILE_SHARE_READ_WRITE, IntPtr.Zero, OPEN_EXISTING, 0, IntPtr.Zero)
    If hVolume = New IntPtr(-1) Then Return False 'INVALID_HANDLE_VALUE
    QueryVolume = DeviceIoControl(hVolume, intIoControlCode, IntPtr.Zero, 0, bytAnswer, bytAnswer.Length, intReturned, IntPtr.Zero)
    CloseHandle(hVolume)
  End Function

  Public Function GetAlignment(ByVal strDrive As String) As Long
    'Return the starting offset in bytes of the partition behind the drive, 0 if it can't be read
    Dim bytInfo(143) As Byte 'PARTITION_INFORMATION_EX

    If Not QueryVolume(strDrive, IOCTL_DISK_GET_PARTITION_INFO_EX, bytInfo) Then Return 0
    Return BitConverter.ToInt64(bytInfo, 8) 'StartingOffset
  End Function

  Public Function FormatOffset(ByVal lngOffset As Long) As String
    'Offset in kilobytes, e.g. 1048576 gives "1024 KB"
    Return (lngOffset / 1024) & " KB"
  End Function

End Module
