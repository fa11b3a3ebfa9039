Imports System.IO
Imports System.Drawing
Imports FE2

''' <summary>
''' Drives the main form and the results form in the test process, getting each results form from
''' the Results and ResultsFor helpers and firing handlers with Raise where no PerformClick exists.
''' The expected counts come from the demo data the local web server holds, and module-level state
''' such as niveauBahsDimn and mySujets is read straight after each step. Every test disposes the
''' forms it opened, and each new screen comes from its own StartMain.
''' </summary>
Public Class SearchTests

    <Fact>
    Sub SimpleSearchListsMatchingSubjectsAndOpensTheirResults()
        Ui.Run(Sub()
                   Dim main As Form1 = StartMain()
                   ' GetFirstCharIndexFromLine(1) gives the start of the second subject line; the
                   ' 5-pixel offset lands the click inside that text.
                   Dim second As Point = main.rtbxSujets.GetPositionFromCharIndex(main.rtbxSujets.GetFirstCharIndexFromLine(1))
                   Dim res As Form2 = Results(Sub() Raise(main.rtbxSujets, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, second.X + 5, second.Y + 5, 0)))
                   Assert.Equal(" - بيع - ", res.lblNataejAlBahss.Text)
                   ' The window title ends with the result count for the clicked subject.
                   Assert.EndsWith(" 9", res.Text)
                   res.Dispose()
                   main.Dispose()

                   main = StartMain()
                   main.tbxChoixSujet.Text = "إيج"
                   Raise(main.tbxChoixSujet, "KeyUp", New KeyEventArgs(Keys.J))
                   ' Typing a prefix and raising KeyUp narrows the list to the single matching
                   ' subject.
                   Assert.Equal("إيجار", main.rtbxSujets.Text)

                   res = Results(Sub() Raise(main.rtbxSujets, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
                   ' Each source button shows its name and its count; at 5,5 the click hit the
                   ' first subject line.
                   Assert.Equal("المرجع كساندر 17", res.btnResM.Text)
                   Assert.Equal("النشرة القضائية 12", res.btnResN.Text)
                   Assert.Equal("العدل 3", res.btnResA.Text)
                   Assert.Equal("اجتهادات حاتم 2", res.btnResH.Text)
                   Assert.Equal("مجموعة باز 1", res.btnResB.Text)
                   Assert.Equal("القرارات الكبرى 1", res.btnResQ.Text)
                   res.Dispose()
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Sub DetailedSearchCountsOnlyTheChosenSourceAndYears()
        Ui.Run(Sub()
                   Dim main As Form1 = StartMain()
                   main.btnTypeBahs.PerformClick()
                   Dim shown As Integer = Application.OpenForms.OfType(Of Form2)().Count()
                   Dim message As Form = Nothing
                   ' Searching before any subject is chosen must show one modal message and open
                   ' no results form.
                   WhileModal(Sub() main.btnBahs.PerformClick(), Sub(dialog)
                                                                      message = dialog
                                                                      dialog.Close()
                                                                  End Sub)
                   Assert.NotNull(message)
                   Assert.Equal(shown, Application.OpenForms.OfType(Of Form2)().Count())
                   WhileModal(Sub()
                                  For i As Integer = 0 To 6
                                      main.cboChoixSujets.SelectedIndex = i
                                  Next
                              End Sub, Sub(dialog) dialog.Close())
                   Assert.Equal(6, main.lbxSujets.Items.Count)
                   Assert.DoesNotContain("غرامة", main.lbxSujets.Items.Cast(Of String)())
                   main.cboChoixSources.SelectedItem = "النشرة القضائية"
                   main.cboChoixMin.SelectedItem = "2010"
                   main.cboChoixIla.SelectedItem = "2011"
                   Assert.Equal("2011", main.tbxIla.Text)

                   Dim res As Form2 = Results(Sub() main.btnBahs.PerformClick())
                   ' With one source and the years 2010 to 2011 chosen, only the N button keeps a
                   ' count, the others are disabled and the form opens on N.
                   Assert.Equal("النشرة القضائية 6", res.btnResN.Text)
                   Assert.False(res.btnResM.Enabled)
                   Assert.False(res.btnResA.Enabled)
                   Assert.Equal("inN", res.OuSuisJe)
                   res.Dispose()
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Sub ResultsShowTheFirstSourceWithDecisionsAndCutTheLists()
        Ui.Run(Sub()
                   Dim main As Form1 = StartMain()
                   Dim res As Form2 = ResultsFor(main, "إيجار")
                   Assert.Equal("inM", res.OuSuisJe)
                   ' The lists are cut: 15 decision lines for M, and 10 for N even though its
                   ' button reports 12.
                   Assert.Equal(15, Lines(res.rtbxResultats.Text, "قرار رقم"))
                   res.btnResN.PerformClick()
                   Assert.Equal(10, Lines(res.rtbxResultats.Text, "ص 15"))
                   Assert.Equal("النشرة القضائية 12", res.btnResN.Text)
                   res.btnResB.PerformClick()
                   Assert.Contains("مدة تسويغ المحل السكني", res.rtbxResultats.Text)
                   res.Dispose()

                   main.lbxSujets.Items.Clear()
                   res = ResultsFor(main, "شركات")
                   ' For شركات the form opens on H, the first source with decisions for that
                   ' subject.
                   Assert.Equal("inH", res.OuSuisJe)
                   Assert.Contains("مسؤولية المسير", res.rtbxResultats.Text)
                   res.Dispose()
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Sub SearchWithinResultsGoesDownAndUpTheLevels()
        Ui.Run(Sub()
                   Dim main As Form1 = StartMain()
                   Dim res As Form2 = ResultsFor(main, "إيجار")
                   ' A term that is no valid Like pattern (an open bracket) leaves the next search working.
                   res.tbxBahsDimn.Text = "[الكراء"
                   res.btnBahsDimn.PerformClick()
                   res.tbxBahsDimn.Text = "الكراء"
                   res.btnBahsDimn.PerformClick()
                   ' After the bracket term and then a valid one the level is 1, so the failed
                   ' search did not count as a level.
                   Assert.Equal(1, niveauBahsDimn)
                   ' Filtering by الكراء drops M from 17 to 15 and N from 12 to 10, and sources
                   ' with no hit are disabled.
                   Assert.Equal("كساندر 15", res.btnResM.Text)
                   Assert.Equal("النشرة القضائية 10", res.btnResN.Text)
                   Assert.False(res.btnResA.Enabled)
                   Assert.False(res.btnResQ.Enabled)
                   Assert.Equal("الكراء", res.rtbxResultats.SelectedText)

                   ' lblUp returns to level 0 and restores the unfiltered counts; lblDown then
                   ' reapplies level 1 without retyping the term.
                   Raise(res.lblUp, "Click", EventArgs.Empty)
                   Assert.Equal(0, niveauBahsDimn)
                   Assert.Equal("كساندر 17", res.btnResM.Text)
                   Assert.Equal("العدل 3", res.btnResA.Text)
                   Assert.True(res.btnResA.Enabled)

                   Raise(res.lblDown, "Click", EventArgs.Empty)
                   Assert.Equal(1, niveauBahsDimn)
                   Assert.Equal("كساندر 15", res.btnResM.Text)
                   Assert.False(res.btnResA.Enabled)
                   res.Dispose()
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Sub BackClearsTheResultsAndShowsTheMainScreen()
        Ui.Run(Sub()
                   Dim main As Form1 = StartMain()
                   Dim res As Form2 = ResultsFor(main, "بيع")
                   ' Opening results leaves momijtidemM0.txt under C:\WINDOWS, which going back
                   ' must delete together with the N file.
                   Assert.True(File.Exists("C:\WINDOWS\momijtidemM0.txt"))
                   Dim shown As Form1 = Nothing
                   WhileModal(Sub() res.btnAouda.PerformClick(),
                              Sub(dialog)
                                  ' Only a Form1 is hidden, which ends its modal run; other
                                  ' dialogs are left as they are.
                                  shown = TryCast(dialog, Form1)
                                  If shown IsNot Nothing Then dialog.Hide()
                              End Sub)
                   Assert.NotNull(shown)
                   Assert.Equal(8, shown.cboChoixSujets.Items.Count)
                   Assert.False(File.Exists("C:\WINDOWS\momijtidemM0.txt"))
                   Assert.False(File.Exists("C:\WINDOWS\momijtidemN0.txt"))
                   ' Going back also empties the shared mySujets string.
                   Assert.Equal("", mySujets)
                   res.Dispose()
                   main.Dispose()
               End Sub)
    End Sub

    <Fact>
    Sub HelpAndContentsShowTheirTexts()
        Ui.Run(Sub()
                   Dim main As Form1 = StartMain()
                   main.btnMussaed.PerformClick()
                   ' Last picks the most recently opened help form if several are open.
                   Dim help As FormHelp = Application.OpenForms.OfType(Of FormHelp)().Last()
                   Assert.Contains("FE2 - Help", help.RichTextBox1.Text)
                   help.Dispose()
                   main.Show()
                   main.btnMuhtawayat.PerformClick()
                   Dim contents As FormContents = Application.OpenForms.OfType(Of FormContents)().Last()
                   Assert.Contains("FE2 - Contents", contents.RichTextBox1.Text)
                   contents.Dispose()
                   main.Dispose()
               End Sub)
    End Sub
End Class
