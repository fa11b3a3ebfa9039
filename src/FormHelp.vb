''' <summary>
''' Loads a fixed-path RTF file into RichTextBox1 and opens a new Form1 modally from the button or
''' on close.
''' </summary>
Public Class FormHelp

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub FormHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' There is no error trap here, so an existing but unreadable file raises on load.
        If System.IO.File.Exists("C:\WINDOWS\xfim16\fimmusaed.rtf") Then
            Me.RichTextBox1.LoadFile("C:\WINDOWS\xfim16\fimmusaed.rtf")
        End If
    End Sub

    Private Sub FormHelp_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim f As New Form1
        f.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim f As New Form1
        Me.Hide()
        f.ShowDialog()
    End Sub
End Class
