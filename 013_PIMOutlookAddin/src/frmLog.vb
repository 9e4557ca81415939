''' <summary>
''' The developper's log window: one line a message, with its time, shown when the Popup key's
''' value Developper is "1".
''' </summary>
Public Class frmLog
    Inherits System.Windows.Forms.Form

    Private ReadOnly lstLog As New System.Windows.Forms.ListBox

    Public Sub New()
        Text = "Add-in log"
        Width = 640
        Height = 400
        lstLog.Dock = System.Windows.Forms.DockStyle.Fill
        lstLog.HorizontalScrollbar = True
        Controls.Add(lstLog)
    End Sub

    Public Sub Addlog(ByVal Message As String)
        lstLog.Items.Add(DateTime.Now.ToString("HH:mm:ss.fff") & "  " & Message)
        lstLog.TopIndex = lstLog.Items.Count - 1
    End Sub

End Class
