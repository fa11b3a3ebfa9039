Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the program's forms as a user would, here under Mono, with the stand-ins of tests/run.sh.
Module Ui
    ReadOnly Property Drives As String = Environment.GetEnvironmentVariable("FE2_DRIVES")
    ReadOnly Property Www As String = Environment.GetEnvironmentVariable("FE2_WWW")

    ' Runs a test body on its own STA thread, as the program's forms expect, and hands its failure on.
    Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                Catch ex As Exception
                                    failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    ' Loads the main screen as a start of the program does, with the user's name already saved;
    ' fresh: on a machine that has no data files yet.
    Function StartMain(Optional ByVal fresh As Boolean = False) As FE2.Form1
        If fresh AndAlso Directory.Exists(Path.Combine(Drives, "c")) Then Directory.Delete(Path.Combine(Drives, "c"), True)
        Directory.CreateDirectory(Path.Combine(Drives, "c", "Windows"))
        FE2.My.MySettings.Default.NomUser = "Tester One"
        FE2.Module1.compteur = 0
        FE2.Module1.niveauBahsDimn = 0
        FE2.Module1.nombreBahsDimn = 0
        Dim main As New FE2.Form1
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ' Does what opens the results and returns the results screen; a message on the way (no
    ' results) is closed, so that the test's checks fail instead of waiting on it.
    Function Results(ByVal open As Action) As FE2.Form2
        Dim before As New List(Of FE2.Form2)(Application.OpenForms.OfType(Of FE2.Form2)())
        WhileModal(open, Sub(dialog) If TypeOf dialog IsNot FE2.Form2 Then dialog.Close())
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of FE2.Form2)().Except(before).Single()
    End Function

    ' Searches, on the main screen's detailed search, its chosen subjects plus subject and returns
    ' the results screen.
    Function ResultsFor(ByVal main As FE2.Form1, ByVal subject As String) As FE2.Form2
        main.Show()
        If Not main.btnBahs.Visible Then main.btnTypeBahs.PerformClick()
        main.lbxSujets.Items.Add(subject)
        Return Results(Sub() main.btnBahs.PerformClick())
    End Function

    ' Raises a control's event as the user's action would, e.g. Raise(lblUp, "Click", EventArgs.Empty).
    Sub Raise(ByVal control As Control, ByVal name As String, ByVal e As EventArgs)
        control.GetType().GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, New Object() {e})
    End Sub

    ' Runs action; while it waits on a modal dialog, answer gets each new open form once.
    Sub WhileModal(ByVal action As Action, ByVal answer As Action(Of Form))
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not before.Contains(f) AndAlso f.Visible Then
                                           before.Add(f)
                                           answer(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
        End Try
    End Sub

    Function Lines(ByVal text As String, ByVal part As String) As Integer
        Return text.Split(ChrW(10)).Count(Function(l) l.Contains(part))
    End Function
End Module
