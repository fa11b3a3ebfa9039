' Shows one page image of a chosen year and lets the user zoom, print and step through pages.
' Paging changes the shared CurrentPageN and calls GetImageFromServer. A failed step is rolled
' back, either when ERRpageNonTrouvee is set or when an exception is raised.
Imports System.Drawing.Printing

Public Class frmFullTextN

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Toggles between two preset sizes by current width: 1284 grows to 1798 and 1798 shrinks
        ' to 1284. Any other width is left as it is.
        If Me.PictureBox1.Width = 1284 Then
            Me.PictureBox1.Width = 1798
            Me.PictureBox1.Height = 1230
            Me.PictureBox1.Top = 0
            Me.PictureBox1.Left = -385
        ElseIf Me.PictureBox1.Width = 1798 Then
            Me.PictureBox1.Width = 1284
            Me.PictureBox1.Height = 878
            Me.PictureBox1.Top = -50
            Me.PictureBox1.Left = -185
        End If

    End Sub

    Private WithEvents printDoc As New System.Drawing.Printing.PrintDocument

    Private Sub lblPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrint.Click
        printDoc.Print()
    End Sub
    Private Sub PrintImage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles printDoc.PrintPage
        ' Draws the image at its own size from the top-left margin. One page prints because
        ' HasMorePages stays False.
        e.Graphics.DrawImage(PictureBox1.Image, e.MarginBounds.Left, e.MarginBounds.Top)
    End Sub

    Private Sub LblNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblNext.Click
        Dim A As Boolean = False
        Try
            Me.Cursor = Cursors.WaitCursor
            CurrentPageN = CurrentPageN + 1
            GetImageFromServer(CurrentYear, CurrentPageN)

            If ERRpageNonTrouvee Then
                CurrentPageN = CurrentPageN - 1
            End If

        Catch ex As Exception
            CurrentPageN = CurrentPageN - 1
        End Try

        ' Previous is shown after every Next attempt, even one that was rolled back.
        Me.lblPrevious.Visible = True

        Me.Refresh()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub lblPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrevious.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            CurrentPageN = CurrentPageN - 1
            ' The minimum check runs before the fetch, so Previous hides as soon as the page
            ' number reaches MinimumPageN.
            If CurrentPageN = MinimumPageN Then
                Me.lblPrevious.Visible = False
                Me.Refresh()
            End If

            GetImageFromServer(CurrentYear, CurrentPageN)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            CurrentPageN = CurrentPageN + 1
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
