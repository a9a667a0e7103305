''' <summary>
''' The small window the upload screens show while an upload runs.
''' </summary>
Public Class frmLoading
    Inherits Form

    Private lbl_Message As New Label

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        ClientSize = New Size(300, 60)
        lbl_Message.Dock = DockStyle.Fill
        lbl_Message.TextAlign = ContentAlignment.MiddleCenter
        Controls.Add(lbl_Message)
    End Sub

    Public Sub SetMessage(ByVal text As String)
        lbl_Message.Text = text
    End Sub
End Class
