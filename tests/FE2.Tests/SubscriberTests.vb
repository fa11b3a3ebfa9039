Imports System.IO
Imports System.Threading
Imports FE2

' The subscribers' jobs sit behind the demo's flags, which only these tests set.
Public Class SubscriberTests

    ' Selects part, found after the first occurrence of after, and double-clicks it.
    Private Shared Sub DoubleClick(ByVal res As Form2, ByVal after As String, ByVal part As String)
        ' Double-clicks parts of the results text to open the subscriber features: the law
        ' article, an M decision's full text and an N decision's page scan. The law and page tests
        ' first show that nothing opens with the flags off; then isAboT, isUpdatedT, isAboc or
        ' isAboZ are set and cleared again in Finally, since they are shared module state. Data
        ' those features read is written first: a law file encrypted under key papa, a full-text
        ' file, and the update-year file, which is lowered and then restored.
        Dim text As String = res.rtbxResultats.Text
        ' The part is searched from where after starts, so "12" is the one inside "بالمادة 12"; if
        ' after is absent, IndexOf gets -1 as start and throws.
        res.rtbxResultats.Select(text.IndexOf(part, text.IndexOf(after)), part.Length)
        Raise(res.rtbxResultats, "DoubleClick", EventArgs.Empty)
    End Sub

    <Fact>
    Sub LawArticleOpensForSubscribersAndLooksUpOtherArticles()
        Ui.Run(Sub()
                   Dim main As Form1 = StartMain(fresh:=True)
                   main.Dispose()
                   Dim plain As String = Path.Combine(Drives, "law.txt")
                   ' Article 12 spans two lines and the <<تعليق line ends it, which is why the
                   ' expected article text below stops at في أجله.
                   File.WriteAllText(plain, "الالتزامات والعقود - 1906" & vbCrLf & "المادة 12: على المكتري دفع الكراء" & vbCrLf & "في أجله" & vbCrLf &
                                     "<<تعليق" & vbCrLf & "المادة 13: على المالك تسليم المحل" & vbCrLf)
                   Directory.CreateDirectory("C:\Windows\mshlgl\nssCR")
                   EncryptFile("papa", plain, "C:\Windows\mshlgl\nssCR\oocCR.txt")
                   main = StartMain(fresh:=False)
                   Dim res As Form2 = ResultsFor(main, "إيجار")

                   Dim seen As New List(Of Form)
                   WhileModal(Sub() DoubleClick(res, "بالمادة 12", "12"), Sub(dialog)
                                                                          seen.Add(dialog)
                                                                          dialog.Close()
                                                                      End Sub)
                   ' Without the flags the double-click still shows a dialog, just not the law
                   ' article.
                   Assert.DoesNotContain(seen, Function(f) TypeOf f Is FrmLawArticle)
                   Assert.NotEmpty(seen)

                   isAboT = True
                   isUpdatedT = True
                   Try
                       Dim title, first, other, kept As String
                       WhileModal(Sub() DoubleClick(res, "بالمادة 12", "12"),
                                  Sub(dialog)
                                      Dim law As FrmLawArticle = DirectCast(dialog, FrmLawArticle)
                                      title = law.lblLoiEtNumero.Text
                                      first = law.rtbxTexteArticle.Text
                                      law.tbxMada.Text = "13"
                                      Raise(law.btnSearchLaw, "Click", EventArgs.Empty)
                                      other = law.rtbxTexteArticle.Text
                                      ' 99 is not in the law, so the text stays on article 13.
                                      law.tbxMada.Text = "99"
                                      Raise(law.btnSearchLaw, "Click", EventArgs.Empty)
                                      kept = law.rtbxTexteArticle.Text
                                      law.Close()
                                  End Sub)
                       ' The title is قانون plus the law's first line with its year cut off:
                       ' "الالتزامات والعقود - 1906" becomes "قانون الالتزامات والعقود".
                       Assert.Equal("قانون الالتزامات والعقود", title)
                       ' Carriage returns are removed because the text box joins lines with a line
                       ' feed only.
                       Assert.Equal("المادة 12: على المكتري دفع الكراء" & vbLf & "في أجله", first.Replace(vbCr, ""))
                       Assert.Equal("المادة 13: على المالك تسليم المحل", other)
                       Assert.Equal(other, kept)
                   Finally
                       isAboT = False
                       isUpdatedT = False
                       res.Dispose()
                       main.Dispose()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub FullTextOfAnMDecisionForSubscribersOfTheLatestUpdate()
        Ui.Run(Sub()
                   Dim main As Form1 = StartMain()
                   Directory.CreateDirectory("C:\meldeto\ftidr")
                   File.WriteAllText("C:\meldeto\ftidr\M6.txt", "النص الكامل للقرار 1006" & vbCrLf & "الحيثيات")
                   isAboc = True
                   Try
                       Dim res As Form2 = ResultsFor(main, "إيجار")
                       DoubleClick(res, "2014 -", "المكتري")
                       ' Single also checks that exactly one full-text form is open.
                       Dim full As frmFullTextC = Application.OpenForms.OfType(Of frmFullTextC)().Single()
                       Assert.Equal("النص الكامل للقرار 1006" & vbLf & "الحيثيات", full.RichTextBox1.Text.Replace(vbCr, ""))

                       Clipboard.SetText("الفقرة الأولى" & vbCrLf & "الفقرة الثانية")
                       ' Ctrl+C with KeyUp cuts the clipboard to its first paragraph: the two
                       ' lines become "الفقرة الأولى".
                       Raise(full.RichTextBox1, "KeyUp", New KeyEventArgs(Keys.C Or Keys.Control))
                       Assert.Equal("الفقرة الأولى", Clipboard.GetText())
                       full.Dispose()

                       ' Within the results, a summary still opens its full text.
                       res.tbxBahsDimn.Text = "2014"
                       res.btnBahsDimn.PerformClick()
                       DoubleClick(res, "2014 -", "المكتري")
                       full = Application.OpenForms.OfType(Of frmFullTextC)().Single()
                       Assert.StartsWith("النص الكامل للقرار 1006", full.RichTextBox1.Text)
                       full.Dispose()

                       ' With the update year lowered to 2013 the same double-click opens the form
                       ' with the refusal text instead.
                       File.WriteAllText("C:\Windows\xfim16\fimanneetahdith.txt", "2013")
                       DoubleClick(res, "2014 -", "المكتري")
                       full = Application.OpenForms.OfType(Of frmFullTextC)().Single()
                       Assert.Equal("This feature is only available to subscribers to the latest update", full.RichTextBox1.Text)
                       full.Dispose()
                       res.Dispose()
                   Finally
                       isAboc = False
                       ' The year goes back to 2014 even when an assert fails.
                       File.WriteAllText("C:\Windows\xfim16\fimanneetahdith.txt", "2014")
                       main.Dispose()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Sub PageScanOfAnNDecisionTurnsZoomsAndPrints()
        Ui.Run(Sub()
                   Dim main As Form1 = StartMain()
                   Dim res As Form2 = ResultsFor(main, "إيجار")
                   Raise(res.btnResN, "Click", EventArgs.Empty)
                   ' Without isAboZ double-clicking the page number opens no scan form.
                   DoubleClick(res, "2010 -", "15")
                   Assert.Empty(Application.OpenForms.OfType(Of frmFullTextN)())

                   isAboZ = True
                   Try
                       DoubleClick(res, "2010 -", "15")
                       Dim page As frmFullTextN = Application.OpenForms.OfType(Of frmFullTextN)().Single()
                       Assert.Equal("2010", CurrentYear)
                       Assert.Equal(15, CurrentPageN)
                       Assert.NotNull(page.PictureBox1.Image)

                       Raise(page.LblNext, "Click", EventArgs.Empty)
                       ' LblNext moves from page 15 to 16; a second click stays on 16, so 16 is
                       ' the last page here.
                       Assert.Equal(16, CurrentPageN)
                       Raise(page.LblNext, "Click", EventArgs.Empty)
                       Assert.Equal(16, CurrentPageN)
                       Assert.True(page.lblPrevious.Visible)
                       Raise(page.lblPrevious, "Click", EventArgs.Empty)
                       Assert.Equal(15, CurrentPageN)
                       ' Back on 15, lblPrevious is hidden because 15 is the first page.
                       Assert.False(page.lblPrevious.Visible)

                       Raise(page.PictureBox1, "Click", EventArgs.Empty)
                       ' A click widens the picture from 1284 to 1798 pixels, and a second click
                       ' brings it back.
                       Assert.Equal(1798, page.PictureBox1.Width)
                       Raise(page.PictureBox1, "Click", EventArgs.Empty)
                       Assert.Equal(1284, page.PictureBox1.Width)

                       Dim pdfs As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
                       Directory.CreateDirectory(pdfs)
                       Dim before As Integer = Directory.GetFiles(pdfs, "*.pdf").Length
                       Raise(page.lblPrint, "Click", EventArgs.Empty)
                       ' Printing finishes out of step with the click, so the folder is polled up
                       ' to 60 times at 500 ms, about 30 seconds, for exactly one new PDF.
                       For i As Integer = 1 To 60
                           If Directory.GetFiles(pdfs, "*.pdf").Length > before Then Exit For
                           Thread.Sleep(500)
                       Next
                       Assert.Equal(before + 1, Directory.GetFiles(pdfs, "*.pdf").Length)
                       page.Dispose()
                   Finally
                       isAboZ = False
                       res.Dispose()
                       main.Dispose()
                   End Try
               End Sub)
    End Sub
End Class
