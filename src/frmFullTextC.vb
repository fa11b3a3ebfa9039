' Runs RestrictCopyingToOneParagraph after every key release and mouse release in RichTextBox1, so
' each new selection is checked.
Imports System.Drawing.Printing

Public Class frmFullTextC

    Private Sub RichTextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyUp
        RestrictCopyingToOneParagraph()
    End Sub

    Private Sub RichTextBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseUp
        RestrictCopyingToOneParagraph()
    End Sub

End Class
