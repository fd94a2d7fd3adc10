Namespace My

  Partial Friend Class MyApplication

    Protected Overrides Sub OnCreateMainForm()
      Me.MainForm = Global.SSD_Tool.SSDTool
    End Sub

  End Class

End Namespace
