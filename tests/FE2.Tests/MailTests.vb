Imports System.Diagnostics
Imports System.IO
Imports System.Threading
Imports FE2

''' <summary>
''' Checks that the program's mail paths reach the local SMTP server, judged by the .eml files that
''' appear in the FE2_MAIL folder while an action runs. One test drives the subscription dialog
''' inside the test process, one starts the built FE2.exe under mono and steers its windows with
''' xdotool, and one varies the account file and CodeClient so that a wrong password or an empty
''' client stores nothing. That last test puts the file and CodeClient back in a Finally block.
''' </summary>
Public Class MailTests
    Private Shared ReadOnly Mail As String = Environment.GetEnvironmentVariable("FE2_MAIL")

    ' Runs action and returns the messages the SMTP stand-in stored meanwhile.
    Private Shared Function Sent(ByVal action As Action) As String()
        ' If FE2_MAIL is unset, Mail is Nothing and CreateDirectory throws ArgumentNullException,
        ' so every mail test fails here.
        Directory.CreateDirectory(Mail)
        Dim before As New HashSet(Of String)(Directory.GetFiles(Mail))
        action()
        ' New messages are told apart by path alone, so a file rewritten under a name already
        ' present is not returned; results follow GetFiles order.
        Return Directory.GetFiles(Mail).Where(Function(f) Not before.Contains(f)).Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    Private Shared Function Xdo(ByVal ParamArray args() As String) As String
        ' Every argument is wrapped in double quotes, so an empty --name pattern still reaches
        ' xdotool as an argument of its own.
        Dim p As Process = Process.Start(New ProcessStartInfo("xdotool", String.Join(" ", args.Select(Function(a) """" & a & """"))) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return output.Trim()
    End Function

    <Fact>
    Sub SubscriptionRequestIsMailedWithTheTypedText()
        Ui.Run(Sub()
                   Dim main As Form1 = StartMain()
                   Dim mails() As String = Sent(Sub() WhileModal(Sub() Raise(main.btnAbonnement, "Click", EventArgs.Empty),
                       Sub(dialog)
                           ' FirstOrDefault takes the first text box in depth-first order; a
                           ' dialog without one is closed unanswered.
                           Dim box As TextBox = AllControls(dialog).OfType(Of TextBox)().FirstOrDefault()
                           If box Is Nothing Then
                               dialog.Close()
                           Else
                               box.Text = "Ali Test 71555000"
                               AllControls(dialog).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                           End If
                       End Sub))
                   main.Dispose()
                   Dim message As String = Assert.Single(mails)
                   Assert.Contains("Subject: DEMANDE ABO F de Tester One", message)
                   Assert.Contains("Ali Test 71555000", message)
               End Sub)
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Each child comes before its own descendants, recursively and lazily, so FirstOrDefault
        ' stops at the first hit.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    <Fact>
    Sub ExitMailsTheUsageLog()
        Dim exe As String = Path.Combine(Path.GetDirectoryName(GetType(FE2.Form1).Assembly.Location), "FE2.exe")
        ' Windows this test process still shows (a form disposed by an ended thread) are not the program's.
        Dim others() As String = Xdo("search", "--onlyvisible", "--name", "").Split(ChrW(10))
        Dim mails() As String = Sent(Sub()
                                         Dim program As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
                                         Dim named As Boolean = False
                                         ' Up to 120 rounds at 500 ms give the program about a
                                         ' minute to show its window; the name prompt is typed
                                         ' into only once, guarded by named.
                                         For i As Integer = 1 To 120
                                             If Xdo("search", "--onlyvisible", "--name", "Fennotra sarl").Split(ChrW(10)).Except(others).Any(Function(w) w <> "") Then
                                                 ' First throws if no newly shown window is named
                                                 ' إنهاء, which fails the test from inside Sent.
                                                 Dim quit As String = Xdo("search", "--onlyvisible", "--name", "").Split(ChrW(10)).Except(others).First(Function(w) Xdo("getwindowname", w) = "إنهاء")
                                                 Xdo("mousemove", "--window", quit, "5", "5", "click", "1")
                                                 Exit For
                                             End If
                                             Dim prompt As String = Xdo("search", "--onlyvisible", "--name", "Please enter your name")
                                             If Not named AndAlso prompt <> "" Then
                                                 ' With no window manager, keys go to the window under the pointer.
                                                 Xdo("mousemove", "--window", prompt, "5", "5")
                                                 Xdo("type", "Tester Exit")
                                                 Xdo("key", "Return")
                                                 named = True
                                             End If
                                             Thread.Sleep(500)
                                         Next
                                         ' The mail is asserted whether the program exited or was
                                         ' killed after the further 60 seconds.
                                         If Not program.WaitForExit(60000) Then program.Kill()
                                     End Sub)
        Dim message As String = Assert.Single(mails)
        ' Day and month are not zero-padded, so day 5 of month 3 must read 5/3 in the subject.
        Assert.Matches("Subject: \(Tester Exit\) Logs F - DEMO - " & Now.Day & "/" & Now.Month & "/" & Now.Year & " - user1 =0=", message)
    End Sub

    <Fact>
    Sub NothingIsSentWithAWrongPasswordOrWithoutAClient()
        Dim account As String = Path.Combine(Ui.Www, "www.vendor-main.example", "TerzaSestaNonna.txt")
        Dim lines() As String = File.ReadAllLines(account)
        Dim saved As String = CodeClient
        Try
            CodeClient = "Tester One"
            Assert.Single(Sent(Sub() EmailToMyGmail("account check", "right password")))
            Dim wrong() As String = CType(lines.Clone(), String())
            ' Index 5 is the sixth line, the password the SMTP server read at its start, so the
            ' file now disagrees with it.
            wrong(5) = "not-the-password"
            File.WriteAllLines(account, wrong)
            Assert.Empty(Sent(Sub() EmailToMyGmail("account check", "wrong password")))
            ' The right file goes back before the no-client case, so only the empty client can
            ' stop that send.
            File.WriteAllLines(account, lines)
            CodeClient = ""
            Assert.Empty(Sent(Sub() EmailToMyGmail("account check", "no client")))
        Finally
            File.WriteAllLines(account, lines)
            CodeClient = saved
        End Try
    End Sub
End Class
