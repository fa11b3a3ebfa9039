''' <summary>
''' Empty form; its Load handler runs no code.
''' </summary>
Public Class frmDownload
    Private Sub frmDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
