Module Cache
  Private Const IOCTL_DISK_GET_CACHE_INFORMATION As Integer = &H740D4

  Public Function GetCache(ByVal strDrive As String) As Integer
    'Return 1 if the disk's write cache is enabled, 0 if disabled, -1 on error
    Dim bytInfo(23) As Byte 'DISK_CACHE_INFORMATION

    If Not QueryVolume(strDrive, IOCTL_DISK_GET_CACHE_INFORMATION, bytInfo) Then Return -1
    If bytInfo(2) = 0 Then Return 0 'WriteCacheEnabled
    Return 1
  End Function

End Module
