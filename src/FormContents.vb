''' <summary>
''' Shows a help-contents page by loading an RTF file from a fixed path into RichTextBox1 when the
''' form loads, ignoring any load error. Both the button and closing the form open a new Form1
''' modally.
''' </summary>
Public Class FormContents

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub FormContents_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        If System.IO.File.Exists("C:\WINDOWS\xfim16\fimcontents.rtf") Then
            Me.RichTextBox1.LoadFile("C:\WINDOWS\xfim16\fimcontents.rtf")
        End If
    End Sub

    Private Sub FormContents_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Form1 is shown while this form is still closing, so the close finishes only after Form1
        ' is dismissed.
        Dim f As New Form1
        f.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim f As New Form1
        Me.Hide()
        f.ShowDialog()
    End Sub

End Class
