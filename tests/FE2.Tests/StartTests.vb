Imports System.IO
Imports System.Threading
Imports FE2

''' <summary>
''' Covers start-up and the web checks: a fresh start must fetch fifteen data files and fill the
''' choice lists, a later start must rewrite none of them, and the connection helpers must follow
''' what the local web server holds.
''' </summary>
Public Class StartTests

    <Fact>
    Sub FirstStartFetchesTheDataFilesAndLaterStartsFetchNothing()
        Ui.Run(Sub()
                   Dim main As Form1 = StartMain(fresh:=True)
                   Dim folder As String = Path.Combine(Drives, "c", "Windows", "xfim16")
                   Assert.Equal(15, Directory.GetFiles(folder).Length)
                   Assert.Equal(8, main.cboChoixSujets.Items.Count)
                   Assert.Equal(8, main.cboChoixSources.Items.Count)
                   Assert.Equal(7, main.cboChoixMin.Items.Count)
                   Assert.StartsWith("إيجار", main.rtbxSujets.Text)
                   Assert.EndsWith("تحديث سنة 2014", main.Text)
                   Assert.Equal("Tester One", CodeClient)
                   main.Dispose()

                   Dim written = Directory.GetFiles(folder).ToDictionary(Function(f) f, Function(f) File.GetLastWriteTimeUtc(f))
                   ' Waiting just over a second lets any rewrite show a later write time even
                   ' where timestamps have one-second resolution.
                   Thread.Sleep(1100)
                   StartMain().Dispose()
                   For Each f In written
                       Assert.Equal(f.Value, File.GetLastWriteTimeUtc(f.Key))
                   Next
               End Sub)
    End Sub

    <Fact>
    Sub ServersAnswerOnlyForWhatTheyHold()
        Assert.True(Connexion.CheckConnection("http://www.primary.example"))
        Assert.False(Connexion.CheckConnection("http://www.unknown.example"))
        Assert.True(Connexion.FileIsOnWeb("http://www.primary.example/DocsDemoF/xfim16/fimMc.txt"))
        ' A missing file and an unknown host both get 404 from the local server, so both give
        ' False.
        Assert.False(Connexion.FileIsOnWeb("http://www.primary.example/DocsDemoF/DSBLdemoF.txt"))
        Assert.False(Connexion.FileIsOnWeb("http://www.unknown.example/DocsDemoF/xfim16/fimMc.txt"))
    End Sub
End Class
