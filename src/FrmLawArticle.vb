Option Explicit On
Public Class FrmLawArticle

    Private Sub FrmLawArticle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Enter runs the same search as the button; the KeyEventArgs is passed along as the
            ' EventArgs argument.
            btnSearchLaw_Click(sender, e)
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
     
    End Sub

    Private Sub btnSearchLaw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchLaw.Click

        ' Non-short-circuit And; both the article number box and the law label must be non-empty,
        ' and the label is expected to carry the law title with its prefix.
        If tbxMada.Text <> "" And lblLoiEtNumero.Text <> "" Then
            Dim MadaNumber As Integer
            Dim LoiDuRechercheAToile As String
            Dim LoiDuRechercheEtNumero As String
            Dim TitresEtNumero() As String
            Dim LeTexteDuTitre As String
            Dim mytxt2 As String
            Dim Lanumero As String
            Dim LeTexteDuRechercheComplet As String
            Dim LeTitreComplet As String

            ' Val reads leading digits, so "12b" gives 12 and non-numeric text gives 0.
            MadaNumber = CInt(Val(tbxMada.Text))
            LoiDuRechercheAToile = lblLoiEtNumero.Text.Replace("قانون ", "")
            For Each mytxt2 In Module3.miamPourDisplayWhileSearching
                ' A line with this prefix starts a new law; its title is the text before the first
                ' " - " and stays current for the lines that follow.
                If mytxt2.StartsWith("ووو") Then
                    LoiDuRechercheEtNumero = mytxt2.Replace("ووو", "")
                    TitresEtNumero = Split(LoiDuRechercheEtNumero, " - ")
                    LeTexteDuTitre = TitresEtNumero(0)
                Else

                    ' The colon after the number keeps article 1 from matching article 12.
                    If mytxt2.StartsWith("المادة " & (MadaNumber.ToString) & ":") And LeTexteDuTitre = LoiDuRechercheAToile Then
                        Lanumero = (MadaNumber.ToString)
                        LeTitreComplet = "قانون " & LeTexteDuTitre
                        LeTexteDuRechercheComplet = mytxt2

                    Else


                        ' Any other article line resets Lanumero, so its continuation lines are
                        ' not appended.
                        If mytxt2.StartsWith("المادة ") And Not (mytxt2.StartsWith("المادة " & (MadaNumber.ToString) & ":")) Then
                            Lanumero = "0"
                        Else

                            ' Non-article lines are appended only while the requested article of
                            ' the requested law is the latest one matched.
                            If Not (mytxt2.StartsWith("المادة ")) And LeTexteDuTitre = LoiDuRechercheAToile And Lanumero = (MadaNumber.ToString) Then
                                LeTexteDuRechercheComplet = LeTexteDuRechercheComplet & vbCrLf & mytxt2
                            End If
                        End If
                    End If
                End If
            Next
            ' The display changes only when a match was found; otherwise the previous title and
            ' text stay.
            If (LeTitreComplet <> "") And (LeTexteDuRechercheComplet <> "") Then
                Me.lblLoiEtNumero.Text = LeTitreComplet
                Me.rtbxTexteArticle.Text = LeTexteDuRechercheComplet
            End If
            ' Input is cleared and refocused either way, ready for the next number.
            Me.tbxMada.Text = ""
            Me.tbxMada.Select()
        End If
    End Sub

    Private Sub FrmLawArticle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tbxMada.Select()

    End Sub
End Class
