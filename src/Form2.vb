' Searches several sources of decisions, each named by a letter M, N, A, H, B or Q, and lets the
' user narrow the results one level at a time. RemplissageMomFiles scans each selected source into
' a level-0 file momijtidem<letter>0.txt, pushes the counts and shows the first source with hits
' through its PressButtonRes method. btnBahsDimn_Click filters the current level's files into
' level+1 files, and lblUp and lblDown move between levels already built. niveauBahsDimn is shared
' with other code and picks the file number every display reads. A double-click on the results
' opens further text, chosen by the selection and OuSuisJe.
Partial Public Class Form2
    ''' <summary>
    ''' Hit counts per source from the first scan. Each counts every match, including those past the
    ''' cap on written entries; totalAll is their sum and is added to the title.
    ''' </summary>
    Dim totalM, totalN, totalA, totalH, totalB, totalQ, totalAll As Integer
    ''' <summary>
    ''' Narrowing terms, one per level and 1-based: entry n is the term that built level n. It is
    ''' highlighted whenever level n is shown and listed after the subjects by
    ''' DisplaySujetsBahsDimn.
    ''' </summary>
    Dim collSujetsBahsDimn As New Collection
    ''' <summary>
    ''' Count stack for source M, kept in step with the five below: entry k holds the count at level
    ''' k-1. Entry 1 comes from RemplissageMomFiles, and each narrowing adds one more, so level
    ''' navigation reads index niveauBahsDimn + 1.
    ''' </summary>
    Dim collM As New Collection
    Dim collN As New Collection
    Dim collA As New Collection
    Dim collH As New Collection
    Dim collB As New Collection
    Dim collQ As New Collection
    ''' <summary>
    ''' Sum over all sources of the entries kept by the latest narrowing; zero tells
    ''' btnBahsDimn_Click that the term found nothing.
    ''' </summary>
    Dim totalBahsDimn As Integer
    ''' <summary>
    ''' Which source is on screen, "inM" to "inQ". rtbxResultats_DoubleClick reads it to send a
    ''' click to the M or N handler; other values do nothing there.
    ''' </summary>
    Public OuSuisJe As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Resets the shared search state (sources, subjects, years, source count and both level
    ''' counters) and calls ClearMomFiles with 0 and 30, the same upper bound btnBahsDimn_Click
    ''' uses. It then hides this form and opens a new Form1 as a modal dialog, so this handler
    ''' returns only when that dialog closes.
    ''' </summary>
    Private Sub btnAouda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAouda.Click
        Cursor = Cursors.WaitCursor
        mySources = ""
        mySujets = ""
        mySourcesCR = ""
        MySujetsCR = ""
        anneeDepart = ""
        anneeArrivee = ""
        nombreDeSources = 0
        ClearMomFiles(0, 30)
        niveauBahsDimn = 0
        nombreBahsDimn = 0
        Dim frm1 As New Form1
        Cursor = Cursors.Default
        Me.Hide()
        frm1.ShowDialog()
    End Sub
    ''' <summary>
    ''' On a screen whose working area is under 700 pixels high, the form is made 15 pixels shorter
    ''' and the results box 25 shorter. The five controls below the box move up by the same 25, so
    ''' they stay right under its new bottom edge.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim HauteurEcran As Integer = Screen.PrimaryScreen.WorkingArea.Size.Height
        If HauteurEcran < 700 Then
            Me.Height = Me.Height - 15
            rtbxResultats.Height = rtbxResultats.Height - 25
            tbxBahsDimn.Top = tbxBahsDimn.Top - 25
            btnBahsDimn.Top = btnBahsDimn.Top - 25
            lblUp.Top = lblUp.Top - 25
            lblDown.Top = lblDown.Top - 25
            btnAouda.Top = btnAouda.Top - 25
        End If
        Cursor.Current = Cursors.WaitCursor
        ToolTip1.SetToolTip(lblUp, "العودة الى نتائج البحث السابق")
        Dim mySujetsNoAt As String
        ' mySujets keeps subjects between "@" marks; each mark becomes " - " for display, so
        ' "@X@Y@" reads " - X - Y - ".
        mySujetsNoAt = Replace(mySujets, "@", " - ")
        lblNataejAlBahss.Text = mySujetsNoAt
        ' The year range is shown only when a start year was chosen, as the start and end joined
        ' by "-".
        If anneeDepart <> "" Then
            lblNataejAlBahss.Text = mySujetsNoAt & "  " & anneeDepart & "-" & anneeArrivee
        End If
    End Sub
    ''' <summary>
    ''' Runs the first search. Each source is scanned only when its name sits between "@" marks in
    ''' mySources, so every entry in that list needs a mark on both sides. The M scan sets its own
    ''' button. For the others, a count above 99 first swaps the button text for a short label: a
    ''' count of 150 gives that label plus " 150", while 12 appends " 12" to the designer text.
    ''' </summary>
    Public Sub RemplissageMomFiles()
        If mySources Like "*@المرجع كساندر@*" Then
            RemplissageMomFileM()
        End If
        If mySources Like "*@النشرة القضائية@*" Then
            RemplissageMomFileO("N"c)
            If totalN > 0 Then
                btnResN.Enabled = True
                If totalN > 99 Then
                    btnResN.Text = "النشرة"
                End If
                btnResN.Text = btnResN.Text & " " & totalN.ToString
            End If
        End If
        If mySources Like "*@العدل@*" Then
            RemplissageMomFileO("A"c)
            If totalA > 0 Then
                btnResA.Enabled = True
                btnResA.Text = btnResA.Text & " " & totalA.ToString
            End If
        End If
        If mySources Like "*@مجموعة اجتهادات حاتم@*" Then
            RemplissageMomFileO("H"c)
            If totalH > 0 Then
                btnResH.Enabled = True
                If totalH > 99 Then
                    btnResH.Text = "حاتم"
                End If
                btnResH.Text = btnResH.Text & " " & totalH.ToString
            End If
        End If
        If mySources Like "*@مجموعة باز@*" Then
            RemplissageMomFileO("B"c)
            If totalB > 0 Then
                btnResB.Enabled = True
                btnResB.Text = btnResB.Text & " " & totalB.ToString
            End If
        End If
        If mySources Like "*@القرارات الكبرى@*" Then
            RemplissageMomFileO("Q"c)
            If totalQ > 0 Then
                btnResQ.Enabled = True
                If totalQ > 99 Then
                    btnResQ.Text = "القرارات"
                End If
                btnResQ.Text = btnResQ.Text & " " & totalQ.ToString
            End If
        End If
        ' Pushes the level-0 counts as entry 1 of every stack, 0 for sources not searched. lblUp,
        ' lblDown and btnBahsDimn_Click all rely on this first entry being there.
        collM.Add(totalM)
        collN.Add(totalN)
        collA.Add(totalA)
        collH.Add(totalH)
        collB.Add(totalB)
        collQ.Add(totalQ)
        totalAll = totalM + totalN + totalA + totalH + totalB + totalQ
        Me.Text = Me.Text & " " & totalAll
        ' Zero matches still finish the setup below, so the return button is enabled and the user
        ' can go back.
        If totalAll = 0 Then
            MsgBox("لا نتائج لهذا البحث", MsgBoxStyle.MsgBoxRight)
        End If
        ' The progress label was brought forward during the scan; emptying it and sending it
        ' behind frees the view of the results.
        lblAddadGlobal.Text = ""
        lblAddadGlobal.SendToBack()
        btnAouda.Enabled = True
        ' Opens the first source with hits in the fixed order M, N, A, H, B, Q, the same order
        ' narrowing and level navigation use. OuSuisJe is set before the display call, which does
        ' not read it.
        If totalM > 0 Then
            OuSuisJe = "inM"
            PressButtonResM()
        ElseIf totalN > 0 Then
            OuSuisJe = "inN"
            PressButtonResN()
        ElseIf totalA > 0 Then
            OuSuisJe = "inA"
            PressButtonResA()
        ElseIf totalH > 0 Then
            OuSuisJe = "inH"
            PressButtonResH()
        ElseIf totalB > 0 Then
            OuSuisJe = "inB"
            PressButtonResB()
        ElseIf totalQ > 0 Then
            OuSuisJe = "inQ"
            PressButtonResQ()
        End If
    End Sub
    ''' <summary>
    ''' Shows source M at the current level. The level file alternates a summary or heading line
    ''' with a file name line. Only the first line of each pair, followed by a blank line, is copied
    ''' to a "bis" file, and that file is loaded, so file names never appear. Alongside the copy,
    ''' collDebutFinEtNumero receives one "start@end@name" range per copied line, which
    ''' OnDoubleClickedWhileInM uses to find the file behind a click. Headings are recorded too,
    ''' with their "000000" filler as the name.
    ''' </summary>
    Public Sub PressButtonResM()
        lblAlKabs.Visible = True
        Me.Refresh()
        Cursor.Current = Cursors.WaitCursor
        btnResM.BackColor = Color.ForestGreen
        btnResM.ForeColor = Color.White
        btnResN.BackColor = Color.Cornsilk
        btnResA.BackColor = Color.Cornsilk
        btnResB.BackColor = Color.Cornsilk
        btnResH.BackColor = Color.Cornsilk
        btnResQ.BackColor = Color.Cornsilk
        btnResN.ForeColor = Color.Black
        btnResA.ForeColor = Color.Black
        btnResB.ForeColor = Color.Black
        btnResH.ForeColor = Color.Black
        btnResQ.ForeColor = Color.Black
        ' The box is emptied first, so when the level file does not exist it simply stays empty.
        rtbxResultats.Text = ""
        If IO.File.Exists("C:\WINDOWS\momijtidemM" & niveauBahsDimn.ToString & ".txt") Then
            itemInColl = ""
            collDebutFinEtNumero.Clear()
            TotChars = 0
            FileOpen(3, "C:\WINDOWS\momijtidemM" & niveauBahsDimn.ToString & ".txt", OpenMode.Input)
            ' The bis file is opened for Append, so it is deleted first; otherwise lines from an
            ' earlier display would be shown again.
            If IO.File.Exists("C:\WINDOWS\momijtidemMbis" & niveauBahsDimn.ToString & ".txt") Then
                IO.File.Delete("C:\WINDOWS\momijtidemMbis" & niveauBahsDimn.ToString & ".txt")
            End If
            FileOpen(4, "C:\WINDOWS\momijtidemMbis" & niveauBahsDimn.ToString & ".txt", OpenMode.Append)
            Dim monSujet, mdeAChercher As String
            ' Two lines are read per pass, so the level file must hold an even number of lines, as
            ' RemplissageMomFileM and RemplissageBahsDimnM write it.
            Do While Not EOF(3)
                monSujet = LineInput(3)
                mdeAChercher = LineInput(3)
                PrintLine(4, monSujet)
                PrintLine(4, "")
                Try
                    ' A range is recorded only when isAboc is set and the full-text folder exists.
                    ' Each displayed line takes its length plus 2, one for its own line break and
                    ' one for the blank line. A 40-character first line gives "0@42@name"; a
                    ' 30-character second line gives "42@74@name". An exception here skips only
                    ' that range, and the line is still written.
                    If isAboc And IO.Directory.Exists("C:\meldeto\ftidr") Then
                        collDebutFinEtNumero.Add(CStr(TotChars) & "@" & CStr(TotChars + monSujet.Length + 2) & "@" & mdeAChercher)
                        TotChars += monSujet.Length + 2
                    End If
                Catch ex As Exception
                End Try
            Loop
            ' The bis file must be closed before LoadFile opens it; file numbers 3 and 4 are free
            ' again once this returns.
            FileClose(4)
            FileClose(3)
            lblAddadGlobal.BringToFront()
            lblAddadGlobal.Text = "... loading decisions, please wait ..."
            rtbxResultats.LoadFile("C:\WINDOWS\momijtidemMbis" & niveauBahsDimn.ToString & ".txt", RichTextBoxStreamType.PlainText)
            ' The recorded offsets count one character a line break, as the box holds them on Windows.
            rtbxResultats.Text = rtbxResultats.Text.Replace(vbCrLf, vbLf)
            lblAddadGlobal.Text = ""
            lblAddadGlobal.SendToBack()
            ' Above level 0, the term that built this level (entry niveauBahsDimn of
            ' collSujetsBahsDimn) is painted yellow wherever it appears.
            If niveauBahsDimn > 0 Then
                RechStrInRtbx(CStr(collSujetsBahsDimn(niveauBahsDimn)), rtbxResultats)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows source N at the current level. Its file holds one entry per line, so it is loaded as
    ''' it is and no ranges are recorded. Emptying collDebutFinEtNumero clears ranges left by an M
    ''' display, and a double-click here goes to OnDoubleClickedWhileInN, which reads the text
    ''' itself.
    ''' </summary>
    Public Sub PressButtonResN()
        Cursor.Current = Cursors.WaitCursor
        btnResN.BackColor = Color.ForestGreen
        btnResN.ForeColor = Color.White
        btnResM.BackColor = Color.Cornsilk
        btnResA.BackColor = Color.Cornsilk
        btnResB.BackColor = Color.Cornsilk
        btnResH.BackColor = Color.Cornsilk
        btnResQ.BackColor = Color.Cornsilk
        btnResM.ForeColor = Color.Black
        btnResA.ForeColor = Color.Black
        btnResB.ForeColor = Color.Black
        btnResH.ForeColor = Color.Black
        btnResQ.ForeColor = Color.Black
        rtbxResultats.Text = ""
        If IO.File.Exists("C:\WINDOWS\momijtidemN" & niveauBahsDimn.ToString & ".txt") Then
            itemInColl = ""
            collDebutFinEtNumero.Clear()
            TotChars = 0
            lblAlKabs.Visible = True
            Me.Refresh()
            rtbxResultats.LoadFile("C:\WINDOWS\momijtidemN" & niveauBahsDimn.ToString & ".txt", RichTextBoxStreamType.PlainText)
            If niveauBahsDimn > 0 Then
                RechStrInRtbx(CStr(collSujetsBahsDimn(niveauBahsDimn)), rtbxResultats)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows source A at the current level. Same layout as N: the file loads as it is, the range
    ''' list is emptied, and lblAlKabs is hidden for this source.
    ''' </summary>
    Public Sub PressButtonResA()
        Cursor.Current = Cursors.WaitCursor
        btnResA.BackColor = Color.ForestGreen
        btnResA.ForeColor = Color.White
        btnResN.BackColor = Color.Cornsilk
        btnResM.BackColor = Color.Cornsilk
        btnResB.BackColor = Color.Cornsilk
        btnResH.BackColor = Color.Cornsilk
        btnResQ.BackColor = Color.Cornsilk
        btnResN.ForeColor = Color.Black
        btnResM.ForeColor = Color.Black
        btnResB.ForeColor = Color.Black
        btnResH.ForeColor = Color.Black
        btnResQ.ForeColor = Color.Black
        rtbxResultats.Text = ""
        If IO.File.Exists("C:\WINDOWS\momijtidemA" & niveauBahsDimn.ToString & ".txt") Then
            itemInColl = ""
            lblAlKabs.Visible = False
            collDebutFinEtNumero.Clear()
            TotChars = 0
            rtbxResultats.LoadFile("C:\WINDOWS\momijtidemA" & niveauBahsDimn.ToString & ".txt", RichTextBoxStreamType.PlainText)
            If niveauBahsDimn > 0 Then
                RechStrInRtbx(CStr(collSujetsBahsDimn(niveauBahsDimn)), rtbxResultats)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows source H at the current level, in the same way as A: the file loads as it is and
    ''' lblAlKabs is hidden.
    ''' </summary>
    Public Sub PressButtonResH()
        Cursor.Current = Cursors.WaitCursor
        btnResH.BackColor = Color.ForestGreen
        btnResH.ForeColor = Color.White
        btnResN.BackColor = Color.Cornsilk
        btnResA.BackColor = Color.Cornsilk
        btnResB.BackColor = Color.Cornsilk
        btnResM.BackColor = Color.Cornsilk
        btnResQ.BackColor = Color.Cornsilk
        btnResN.ForeColor = Color.Black
        btnResA.ForeColor = Color.Black
        btnResB.ForeColor = Color.Black
        btnResM.ForeColor = Color.Black
        btnResQ.ForeColor = Color.Black
        rtbxResultats.Text = ""
        If IO.File.Exists("C:\WINDOWS\momijtidemH" & niveauBahsDimn.ToString & ".txt") Then
            itemInColl = ""
            lblAlKabs.Visible = False
            collDebutFinEtNumero.Clear()
            TotChars = 0
            rtbxResultats.LoadFile("C:\WINDOWS\momijtidemH" & niveauBahsDimn.ToString & ".txt", RichTextBoxStreamType.PlainText)
            If niveauBahsDimn > 0 Then
                RechStrInRtbx(CStr(collSujetsBahsDimn(niveauBahsDimn)), rtbxResultats)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows source B at the current level, in the same way as A: the file loads as it is and
    ''' lblAlKabs is hidden.
    ''' </summary>
    Public Sub PressButtonResB()
        Cursor.Current = Cursors.WaitCursor
        btnResB.BackColor = Color.ForestGreen
        btnResB.ForeColor = Color.White
        btnResN.BackColor = Color.Cornsilk
        btnResA.BackColor = Color.Cornsilk
        btnResM.BackColor = Color.Cornsilk
        btnResH.BackColor = Color.Cornsilk
        btnResQ.BackColor = Color.Cornsilk
        btnResN.ForeColor = Color.Black
        btnResA.ForeColor = Color.Black
        btnResM.ForeColor = Color.Black
        btnResH.ForeColor = Color.Black
        btnResQ.ForeColor = Color.Black
        rtbxResultats.Text = ""
        If IO.File.Exists("C:\WINDOWS\momijtidemB" & niveauBahsDimn.ToString & ".txt") Then
            itemInColl = ""
            lblAlKabs.Visible = False
            collDebutFinEtNumero.Clear()
            TotChars = 0
            rtbxResultats.LoadFile("C:\WINDOWS\momijtidemB" & niveauBahsDimn.ToString & ".txt", RichTextBoxStreamType.PlainText)
            If niveauBahsDimn > 0 Then
                RechStrInRtbx(CStr(collSujetsBahsDimn(niveauBahsDimn)), rtbxResultats)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows source Q at the current level, in the same way as A: the file loads as it is and
    ''' lblAlKabs is hidden.
    ''' </summary>
    Public Sub PressButtonResQ()
        Cursor.Current = Cursors.WaitCursor
        btnResQ.BackColor = Color.ForestGreen
        btnResQ.ForeColor = Color.White
        btnResN.BackColor = Color.Cornsilk
        btnResA.BackColor = Color.Cornsilk
        btnResB.BackColor = Color.Cornsilk
        btnResH.BackColor = Color.Cornsilk
        btnResM.BackColor = Color.Cornsilk
        btnResN.ForeColor = Color.Black
        btnResA.ForeColor = Color.Black
        btnResB.ForeColor = Color.Black
        btnResH.ForeColor = Color.Black
        btnResM.ForeColor = Color.Black
        rtbxResultats.Text = ""
        If IO.File.Exists("C:\WINDOWS\momijtidemQ" & niveauBahsDimn.ToString & ".txt") Then
            itemInColl = ""
            lblAlKabs.Visible = False
            collDebutFinEtNumero.Clear()
            TotChars = 0
            rtbxResultats.LoadFile("C:\WINDOWS\momijtidemQ" & niveauBahsDimn.ToString & ".txt", RichTextBoxStreamType.PlainText)
            If niveauBahsDimn > 0 Then
                RechStrInRtbx(CStr(collSujetsBahsDimn(niveauBahsDimn)), rtbxResultats)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans the M index in five-line records: subject key, a second line read to keep the record
    ''' aligned, year, summary and file name. A record matches when its key sits between "@" marks
    ''' in MySujetsCR; when a start year is set, its year must also lie between anneeDepartCR and
    ''' anneeArriveeCR. These are String comparisons, done character by character. Only the first 15
    ''' matches are written, but every match is counted in totalM.
    ''' </summary>
    Public Sub RemplissageMomFileM()
        Dim monAnnee, monResume, monFichier, mesMoyens, monSujet, laSum, parties As String
        Dim positionDePar As Integer
        Dim monSujetOld As String
        ' This shared property turns off, for every control in the process, the check that raises
        ' an exception when a control is used from a thread other than the one that created it.
        Control.CheckForIllegalCrossThreadCalls = False
        FileOpen(1, "C:\WINDOWS\xfim16\fimMc.txt", OpenMode.Input)
        ' Opened for Append, so lines are added after whatever momijtidemM0.txt already holds.
        FileOpen(2, "C:\WINDOWS\momijtidemM0.txt", OpenMode.Append)

        Do While Not EOF(1)
            ' AddadGlobal counts records across all source scans. The label is refreshed when its
            ' decimal form ends in "0000" (10000, 20000 and so on); Refresh is needed because this
            ' loop keeps the form from repainting.
            AddadGlobal += 1
            If AddadGlobal.ToString.EndsWith("0000") Then
                lblAddadGlobal.Text = "البحث في " & AddadGlobal.ToString & " حكم"
                lblAddadGlobal.Refresh()
            End If
            monSujet = LineInput(1)
            mesMoyens = LineInput(1)
            monAnnee = LineInput(1)
            monResume = LineInput(1)
            monFichier = LineInput(1)
            If anneeDepart = "" Then
                If MySujetsCR Like "*@" & monSujet & "@*" Then
                    ' The decoded year and summary are cut just after their last "(" and a fixed
                    ' suffix is added. For "abc (12) def (345)" the last "(" is at 13, so the
                    ' first 14 characters are kept. With no "(", LastIndexOf gives -1 and Left
                    ' keeps nothing, leaving the suffix alone.
                    parties = jodecrypt(monAnnee) & jodecrypt(monResume)
                    positionDePar = parties.LastIndexOf("(")
                    laSum = Strings.Left(parties, positionDePar + 1) & "قرار رقم.........."
                    If totalM < 15 Then
                        ' A heading is written whenever the subject key changes from the previous
                        ' written match. monSujetOld starts unset, so the first match gets one.
                        If monSujet <> monSujetOld Then
                            PrintLine(2, "=====" & jodecrypt(monSujet) & " =====")
                            ' This filler line keeps the file in two-line pairs: heading then
                            ' "000000", summary then its file name. PressButtonResM reads it two
                            ' lines at a time and takes the second line as the full-text file
                            ' name.
                            PrintLine(2, "000000")
                            PrintLine(2, laSum)
                            PrintLine(2, jodecrypt(monFichier))
                            monSujetOld = monSujet
                        Else
                            PrintLine(2, laSum)
                            PrintLine(2, jodecrypt(monFichier))
                        End If
                    End If
                    totalM += 1
                End If
            Else
                ' Same work as the branch above, with the year range added to the match test; both
                ' branches must keep the same pair layout.
                If MySujetsCR Like "*@" & monSujet & "@*" And anneeDepartCR <= monAnnee And anneeArriveeCR >= monAnnee Then
                    parties = jodecrypt(monAnnee) & jodecrypt(monResume)
                    positionDePar = parties.LastIndexOf("(")
                    laSum = Strings.Left(parties, positionDePar + 1) & "قرار رقم.........."
                    If totalM < 15 Then
                        If monSujet <> monSujetOld Then
                            PrintLine(2, "=====" & jodecrypt(monSujet) & " =====")
                            PrintLine(2, "000000")
                            PrintLine(2, laSum)
                            PrintLine(2, jodecrypt(monFichier))
                            monSujetOld = monSujet
                        Else
                            PrintLine(2, laSum)
                            PrintLine(2, jodecrypt(monFichier))
                        End If
                    End If
                    totalM += 1
                End If
            End If
        Loop
        FileClose(2)
        FileClose(1)
        ' The button is enabled only when there are hits and M is still among the selected
        ' sources. Above 99 the text becomes a short label before the count is appended, as for
        ' the other sources.
        If totalM > 0 And mySources Like "*@المرجع كساندر@*" Then
            btnResM.Enabled = True
            If totalM > 99 Then
                btnResM.Text = "كساندر"
            End If
            btnResM.Text = btnResM.Text & " " & totalM.ToString
        End If
    End Sub
    ''' <summary>
    ''' Scans the source picked by ayye: it reads fim&lt;letter&gt;c.txt and appends to
    ''' momijtidem&lt;letter&gt;0.txt. Matching follows RemplissageMomFileM, but only 10 entries are
    ''' written and no file name is kept. Each written line ends with vbCrLf and PrintLine adds
    ''' another break, so every entry is followed by a blank line. RemplissageBahsDimnO keeps that
    ''' layout.
    ''' </summary>
    Public Sub RemplissageMomFileO(ByVal ayye As Char)
        Dim monAnnee, monResume, mesMoyens, monSujet As String
        Dim monSujetOld As String
        Dim total As Integer
        FileOpen(1, "C:\WINDOWS\xfim16\fim" & ayye & "c.txt", OpenMode.Input)
        FileOpen(2, "C:\WINDOWS\momijtidem" & ayye & "0.txt", OpenMode.Append)
        Do While Not EOF(1)
            AddadGlobal += 1
            If AddadGlobal.ToString.EndsWith("0000") Then
                lblAddadGlobal.Text = "البحث في " & AddadGlobal.ToString & " حكم"
                lblAddadGlobal.Refresh()
            End If
            ' The records here are four lines, in the order of the first four of an M record, the
            ' subject key first.
            monSujet = LineInput(1)
            ' The second line is read only to keep the four-line record aligned.
            mesMoyens = LineInput(1)
            monAnnee = LineInput(1)
            monResume = LineInput(1)
            If anneeDepart = "" Then
                If MySujetsCR Like "*@" & monSujet & "@*" Then
                    If total < 10 Then
                        If monSujet <> monSujetOld Then
                            PrintLine(2, "=====" & jodecrypt(monSujet) & " =====" & vbCrLf)
                            PrintLine(2, jodecrypt(monAnnee) & jodecrypt(monResume) & vbCrLf)
                            monSujetOld = monSujet
                        Else
                            PrintLine(2, jodecrypt(monAnnee) & jodecrypt(monResume) & vbCrLf)
                        End If
                    End If
                    total += 1
                End If
            Else
                If MySujetsCR Like "*@" & monSujet & "@*" And anneeDepartCR <= monAnnee And anneeArriveeCR >= monAnnee Then
                    If total < 10 Then
                        If monSujet <> monSujetOld Then
                            PrintLine(2, "=====" & jodecrypt(monSujet) & " =====" & vbCrLf)
                            PrintLine(2, jodecrypt(monAnnee) & jodecrypt(monResume) & vbCrLf)
                            monSujetOld = monSujet
                        Else
                            PrintLine(2, jodecrypt(monAnnee) & jodecrypt(monResume) & vbCrLf)
                        End If
                    End If
                    total += 1
                End If
            End If
        Loop
        ' The count is kept in a local and stored once at the end. A letter outside the five cases
        ' leaves every total unchanged.
        FileClose(2)
        FileClose(1)
        Select Case ayye
            Case "N"c
                totalN = total
            Case "A"c
                totalA = total
            Case "H"c
                totalH = total
            Case "B"c
                totalB = total
            Case "Q"c
                totalQ = total
        End Select
    End Sub
    ''' <summary>
    ''' Each of these click handlers shows its source at the current level and then records it in
    ''' OuSuisJe for the double-click handler.
    ''' </summary>
    Public Sub btnResM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResM.Click
        PressButtonResM()
        OuSuisJe = "inM"
    End Sub
    Private Sub btnResN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResN.Click
        PressButtonResN()
        OuSuisJe = "inN"
    End Sub
    Private Sub btnResA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResA.Click
        PressButtonResA()
        OuSuisJe = "inA"
    End Sub
    Private Sub btnResH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResH.Click
        PressButtonResH()
        OuSuisJe = "inH"
    End Sub
    Private Sub btnResB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResB.Click
        PressButtonResB()
        OuSuisJe = "inB"
    End Sub
    Private Sub btnResQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResQ.Click
        PressButtonResQ()
        OuSuisJe = "inQ"
    End Sub
    Private Sub btnResM_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResM.Enter
    End Sub
    Private Sub btnResN_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResN.Enter
    End Sub
    Private Sub btnResA_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResA.Enter
    End Sub
    Private Sub btnResH_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResH.Enter
    End Sub
    Private Sub btnResB_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResB.Enter
    End Sub
    Private Sub btnResQ_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResQ.Enter
    End Sub
    ''' <summary>
    ''' Narrows the current level with the typed text, which needs at least two characters.
    ''' ClearMomFiles is called from the next level up to 30 first, so a level built earlier from
    ''' this point is replaced rather than appended to. At level 0, the count stacks are trimmed
    ''' back to entry 1 and the term list is emptied, so a new chain of narrowings starts from the
    ''' first search.
    ''' </summary>
    Private Sub btnBahsDimn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBahsDimn.Click
        If tbxBahsDimn.Text = "" Then Exit Sub
        If tbxBahsDimn.Text.Length = 1 Then
            MsgBox("الرجاء إدخال حرفين على الأقل", MsgBoxStyle.MsgBoxRight)
            tbxBahsDimn.Focus()
            Exit Sub
        End If
        Try
            ClearMomFiles(CShort(niveauBahsDimn + 1), 30)
            ' Removing from the end until one entry is left keeps only the level-0 counts; with
            ' four entries, entries 4, 3 and 2 are removed.
            If niveauBahsDimn = 0 And collM.Count > 1 Then
                collM.Remove(collM.Count)
                collN.Remove(collN.Count)
                collA.Remove(collA.Count)
                collH.Remove(collH.Count)
                collB.Remove(collB.Count)
                collQ.Remove(collQ.Count)
                Do While collM.Count > 1
                    collM.Remove(collM.Count)
                    collN.Remove(collN.Count)
                    collA.Remove(collA.Count)
                    collH.Remove(collH.Count)
                    collB.Remove(collB.Count)
                    collQ.Remove(collQ.Count)
                Loop
                nombreBahsDimn = 0
            End If
            If niveauBahsDimn = 0 And collSujetsBahsDimn.Count > 0 Then
                collSujetsBahsDimn.Remove(collSujetsBahsDimn.Count)
                Do While collSujetsBahsDimn.Count > 0
                    collSujetsBahsDimn.Remove(collSujetsBahsDimn.Count)
                Loop
            End If
            totalBahsDimn = 0
            ' Every branch adds exactly one entry to each count stack, through
            ' RemplissageBahsDimnM, RemplissageBahsDimnO or Add(0). This keeps all six collections
            ' the same length, so lblUp and lblDown can index them by level. The M file is filtered
            ' in pairs, so that each summary keeps its full-text file name.
            If btnResM.Enabled Then
                RemplissageBahsDimnM(niveauBahsDimn)
            Else
                collM.Add(0)
            End If
            If btnResN.Enabled Then
                RemplissageBahsDimnO("N"c, niveauBahsDimn)
            Else
                collN.Add(0)
            End If
            If btnResA.Enabled Then
                RemplissageBahsDimnO("A"c, niveauBahsDimn)
            Else
                collA.Add(0)
            End If
            If btnResH.Enabled Then
                RemplissageBahsDimnO("H"c, niveauBahsDimn)
            Else
                collH.Add(0)
            End If
            If btnResB.Enabled Then
                RemplissageBahsDimnO("B"c, niveauBahsDimn)
            Else
                collB.Add(0)
            End If
            If btnResQ.Enabled Then
                RemplissageBahsDimnO("Q"c, niveauBahsDimn)
            Else
                collQ.Add(0)
            End If
            ' Only a narrowing that keeps something becomes a level: niveauBahsDimn and
            ' nombreBahsDimn both advance, and the term is stored as the entry for the new level.
            ' Sources left with nothing were already disabled by the filters, so the first source
            ' still enabled, in M, N, A, H, B, Q order, is shown. The term box is then cleared for
            ' the next term.
            If totalBahsDimn > 0 Then
                niveauBahsDimn += 1
                nombreBahsDimn += 1
                collSujetsBahsDimn.Add(tbxBahsDimn.Text)
                rtbxResultats.Text = ""
                Me.DisplaySujetsBahsDimn()
                Me.Text = "نتائج البحث ضمن البحث: " & totalBahsDimn.ToString
                If btnResM.Enabled Then
                    PressButtonResM()
                    tbxBahsDimn.Text = ""
                    tbxBahsDimn.Focus()
                    Exit Sub
                End If
                If btnResN.Enabled Then
                    PressButtonResN()
                    tbxBahsDimn.Text = ""
                    tbxBahsDimn.Focus()
                    Exit Sub
                End If
                If btnResA.Enabled Then
                    PressButtonResA()
                    tbxBahsDimn.Text = ""
                    tbxBahsDimn.Focus()
                    Exit Sub
                End If
                If btnResH.Enabled Then
                    PressButtonResH()
                    tbxBahsDimn.Text = ""
                    tbxBahsDimn.Focus()
                    Exit Sub
                End If
                If btnResB.Enabled Then
                    PressButtonResB()
                    tbxBahsDimn.Text = ""
                    tbxBahsDimn.Focus()
                    Exit Sub
                End If
                If btnResQ.Enabled Then
                    PressButtonResQ()
                    tbxBahsDimn.Text = ""
                    tbxBahsDimn.Focus()
                    Exit Sub
                End If
            Else
                ' Nothing matched in any source, so the box and term are cleared and the user is
                ' told there are no results.
                rtbxResultats.Text = ""
                tbxBahsDimn.Text = ""
                niveauBahsDimn += 1
                MsgBox("لا نتائج لهذا البحث", MsgBoxStyle.MsgBoxRight)
                Exit Sub
            End If
        Catch ex As Exception
            ' A term that is no valid Like pattern stops a filter with its level files open.
            FileClose(1, 2)
            EmailToMyGmail(CodeClient & "-" & RegisteredOwner & "-ERR FE btnBahsDimn_Click", ex.ToString & vbCrLf & vbCrLf & WinVersion)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Filters one source's level file into the next level by line. Lines with "====" (headings)
    ''' are always kept, even when nothing under them matches. Other lines are kept when they
    ''' contain the typed text, each followed by a blank line. The old blank lines never match,
    ''' because the text has at least two characters, so the spacing is rebuilt rather than doubled.
    ''' Characters such as "*", "?", "#" and "[" in the term act as Like wildcards.
    ''' </summary>
    Public Sub RemplissageBahsDimnO(ByVal maLettre As Char, ByVal monNiveau As Integer)
        Dim maLigne, monFichierOld, monFichierNew As String
        Dim TotaliteLettre As Integer
        monFichierOld = ("C:\WINDOWS\momijtidem" & maLettre & monNiveau.ToString & ".txt")
        monFichierNew = ("C:\WINDOWS\momijtidem" & maLettre & (monNiveau + 1).ToString & ".txt")
        ' A missing level file leaves the count at 0, and the source is disabled below.
        If IO.File.Exists(monFichierOld) Then
            FileOpen(1, monFichierOld, OpenMode.Input)
            FileOpen(2, monFichierNew, OpenMode.Append)
            Do While Not EOF(1)
                maLigne = LineInput(1)
                If maLigne Like "*====*" Then
                    PrintLine(2, maLigne)
                    PrintLine(2, "")
                Else
                    If maLigne Like "*" & tbxBahsDimn.Text & "*" Then
                        PrintLine(2, maLigne)
                        PrintLine(2, "")
                        TotaliteLettre += 1
                    End If
                End If
            Loop
            FileClose(2)
            FileClose(1)
        End If
        ' Headings are not counted, so the count is the number of kept entries only. Each case
        ' pushes onto its own stack and resets the button text to the full name, with the count
        ' when there is one.
        totalBahsDimn += TotaliteLettre
        Select Case maLettre
            Case "M"c
                collM.Add(TotaliteLettre)
                If TotaliteLettre = 0 Then
                    btnResM.BackColor = Color.Cornsilk
                    btnResM.Text = "كساندر"
                    btnResM.Enabled = False
                Else
                    btnResM.Text = "كساندر " & TotaliteLettre.ToString
                End If
            Case "N"c
                collN.Add(TotaliteLettre)
                If TotaliteLettre = 0 Then
                    btnResN.BackColor = Color.Cornsilk
                    btnResN.Text = "النشرة القضائية"
                    btnResN.Enabled = False
                Else
                    btnResN.Text = "النشرة القضائية " & TotaliteLettre.ToString
                End If
            Case "A"c
                collA.Add(TotaliteLettre)
                If TotaliteLettre = 0 Then
                    btnResA.BackColor = Color.Cornsilk
                    btnResA.Text = "العدل"
                    btnResA.Enabled = False
                Else
                    btnResA.Text = "العدل " & TotaliteLettre.ToString
                End If
            Case "H"c
                collH.Add(TotaliteLettre)
                If TotaliteLettre = 0 Then
                    btnResH.BackColor = Color.Cornsilk
                    btnResH.Text = "اجتهادات حاتم"
                    btnResH.Enabled = False
                Else
                    btnResH.Text = "اجتهادات حاتم " & TotaliteLettre.ToString
                End If
            Case "B"c
                collB.Add(TotaliteLettre)
                If TotaliteLettre = 0 Then
                    btnResB.BackColor = Color.Cornsilk
                    btnResB.Text = "مجموعة باز"
                    btnResB.Enabled = False
                Else
                    btnResB.Text = "مجموعة باز " & TotaliteLettre.ToString
                End If
            Case "Q"c
                collQ.Add(TotaliteLettre)
                If TotaliteLettre = 0 Then
                    btnResQ.BackColor = Color.Cornsilk
                    btnResQ.Text = "القرارات الكبرى"
                    btnResQ.Enabled = False
                Else
                    btnResQ.Text = "القرارات الكبرى " & TotaliteLettre.ToString
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Filters the M level file two lines at a time. Only the first line of each pair is tested,
    ''' and the file name line travels with it, so the next level keeps the pair layout
    ''' PressButtonResM and its range list need. Heading pairs, with their "000000" filler, are
    ''' always kept.
    ''' </summary>
    Public Sub RemplissageBahsDimnM(ByVal monNiveau As Integer)
        Dim monFichierOld, monFichierNew As String
        Dim TotaliteLettre As Integer
        monFichierOld = ("C:\WINDOWS\momijtidemM" & monNiveau.ToString & ".txt")
        monFichierNew = ("C:\WINDOWS\momijtidemM" & (monNiveau + 1).ToString & ".txt")
        If IO.File.Exists(monFichierOld) Then
            FileOpen(1, monFichierOld, OpenMode.Input)
            FileOpen(2, monFichierNew, OpenMode.Append)
            Dim ligne1, ligne2 As String
            Do While Not EOF(1)
                ligne1 = LineInput(1)
                ligne2 = LineInput(1)
                If ligne1 Like "*====*" Then
                    PrintLine(2, ligne1)
                    PrintLine(2, ligne2)
                Else
                    If ligne1 Like "*" & tbxBahsDimn.Text & "*" Then
                        PrintLine(2, ligne1)
                        PrintLine(2, ligne2)
                        TotaliteLettre += 1
                    End If
                End If
            Loop
            FileClose(2)
            FileClose(1)
        End If
        ' The result is added to the running total and pushed onto collM; with no hits, the button
        ' is reset and disabled, like the other sources in RemplissageBahsDimnO.
        totalBahsDimn += TotaliteLettre
        collM.Add(TotaliteLettre)
        If TotaliteLettre = 0 Then
            btnResM.BackColor = Color.Cornsilk
            btnResM.Text = "كساندر"
            btnResM.Enabled = False
        Else
            btnResM.Text = "كساندر " & TotaliteLettre.ToString
        End If
    End Sub
    ''' <summary>
    ''' Errors inside this function are skipped rather than raised.
    ''' </summary>
    Public Function RechStrInRtbx(ByVal strAChercher As String, ByVal rtbxOuChercher As RichTextBox) As Integer
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim startIndex As Integer = 0
        Dim sortieDeBoucle As Integer
        ' RichTextBoxFinds.None searches case-insensitively and matches inside words. Each hit is
        ' selected and painted yellow. The return value is the number of hits.
        Dim retValC As Integer = 0
        ' Each search starts just after the previous hit. For "ab" in "xab ab", Find returns 1,
        ' then 4 (starting from 3), then -1 (starting from 6), so the result is 2. The loop ends
        ' on the first -1.
        Do Until sortieDeBoucle = -1
            sortieDeBoucle = rtbxOuChercher.Find(strAChercher, startIndex, RichTextBoxFinds.None)
            If sortieDeBoucle <> -1 Then rtbxOuChercher.Select(sortieDeBoucle, strAChercher.Length)
            If (sortieDeBoucle <> -1) Then
                retValC = retValC + 1
            End If
            rtbxOuChercher.SelectionBackColor = Color.Yellow
            startIndex = sortieDeBoucle + rtbxOuChercher.SelectionLength
        Loop
        RechStrInRtbx = retValC
        Me.Cursor = Cursors.Arrow
    End Function
    Public Sub DisplaySujetsBahsDimn()
        Dim maString, maStringNoAt As String
        maString = Nothing
        For niveau As Int16 = 1 To CShort(niveauBahsDimn)
            maString &= (" / " & collSujetsBahsDimn(niveau))
        Next
        maStringNoAt = Replace(mySujets, "@", "-")
        lblNataejAlBahss.Text = maStringNoAt & " " & maString
    End Sub
    ''' <summary>
    ''' lbxWayn is read at the same index as the selected summary, so the two lists must stay
    ''' parallel. A summary loads its full-text file from the ftidr folder, with the summary and a
    ''' separator above the text. A heading line (one with "===") just clears the box.
    ''' </summary>
    Private Sub lbxResultatsM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxResultatsM.SelectedIndexChanged
        If Not lbxResultatsM.SelectedItem Like "*===*" Then
            Dim I As Integer
            Dim FileWayn As String
            I = lbxResultatsM.SelectedIndex
            FileWayn = CStr(lbxWayn.Items(I))
            rtbxResultats.Text = ""
            rtbxResultats.LoadFile("C:\meldeto\ftidr\" & FileWayn, RichTextBoxStreamType.PlainText)
            rtbxResultats.Text = lbxResultatsM.SelectedItem & vbCrLf & vbCrLf & "---- نص القرار ----" & vbCrLf & rtbxResultats.Text
            ' Above level 0, the term of the current level is highlighted in the loaded full text
            ' too.
            If niveauBahsDimn > 0 Then
                RechStrInRtbx(CStr(collSujetsBahsDimn(niveauBahsDimn)), rtbxResultats)
            End If
        Else
            rtbxResultats.Clear()
        End If
    End Sub

    Private Sub lblBahsDimn_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

    End Sub

    ''' <summary>
    ''' Double-clicking the group box switches ForceArabic, which tbxBahsDimn_KeyPress reads for
    ''' each key.
    ''' </summary>
    Private Sub GroupBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox1.DoubleClick
        If ForceArabic Then
            ForceArabic = False
        Else
            ForceArabic = True
        End If
    End Sub
    Private Sub tbxBahsDimn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbxBahsDimn.KeyPress
        ' Each typed character is replaced before it reaches the box, so LatinToArabic decides
        ' what is entered.
        If ForceArabic Then e.KeyChar = LatinToArabic(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Goes back one level. The stack entry for level n is at index n + 1, so going from level 2 to
    ''' level 1 reads entry 2 of each stack. Sources with a zero count stay disabled and show the
    ''' name only. The title shows the sum of the six counts. The term box and button are enabled
    ''' again only on reaching level 0. The first enabled source, in the usual order, is shown.
    ''' </summary>
    Private Sub lblUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUp.Click
        If niveauBahsDimn > 0 Then
            tbxBahsDimn.Enabled = False
            btnBahsDimn.Enabled = False
            niveauBahsDimn -= 1
            btnResM.Enabled = False
            btnResN.Enabled = False
            btnResA.Enabled = False
            btnResH.Enabled = False
            btnResB.Enabled = False
            btnResQ.Enabled = False
            If collM(niveauBahsDimn + 1) > 0 Then
                btnResM.Enabled = True
                btnResM.Text = "كساندر " & (collM(niveauBahsDimn + 1))
            Else
                btnResM.Text = "كساندر "
            End If
            If collN(niveauBahsDimn + 1) > 0 Then
                btnResN.Enabled = True
                btnResN.Text = "النشرة القضائية " & (collN(niveauBahsDimn + 1))
            Else
                btnResN.Text = "النشرة القضائية "
            End If
            If collA(niveauBahsDimn + 1) > 0 Then
                btnResA.Enabled = True
                btnResA.Text = "العدل " & (collA(niveauBahsDimn + 1))
            Else
                btnResA.Text = "العدل "
            End If
            If collH(niveauBahsDimn + 1) > 0 Then
                btnResH.Enabled = True
                btnResH.Text = "اجتهادات حاتم " & (collH(niveauBahsDimn + 1))
            Else
                btnResH.Text = "اجتهادات حاتم "
            End If
            If collB(niveauBahsDimn + 1) > 0 Then
                btnResB.Enabled = True
                btnResB.Text = "مجموعة باز " & (collB(niveauBahsDimn + 1))
            Else
                btnResB.Text = "مجموعة باز "
            End If
            If collQ(niveauBahsDimn + 1) > 0 Then
                btnResQ.Enabled = True
                btnResQ.Text = "القرارات الكبرى " & (collQ(niveauBahsDimn + 1))
            Else
                btnResQ.Text = "القرارات الكبرى "
            End If
            Me.Text = "عدد النتائج: " & (collM(niveauBahsDimn + 1) + collN(niveauBahsDimn + 1) + collA(niveauBahsDimn + 1) + collH(niveauBahsDimn + 1) + collB(niveauBahsDimn + 1) + collQ(niveauBahsDimn + 1))
            DisplaySujetsBahsDimn()
            If niveauBahsDimn = 0 Then
                tbxBahsDimn.Enabled = True
                btnBahsDimn.Enabled = True
                tbxBahsDimn.Focus()
            End If
            If btnResM.Enabled Then
                PressButtonResM()
                Exit Sub
            End If
            If btnResN.Enabled Then
                PressButtonResN()
                Exit Sub
            End If
            If btnResA.Enabled Then
                PressButtonResA()
                Exit Sub
            End If
            If btnResH.Enabled Then
                PressButtonResH()
                Exit Sub
            End If
            If btnResB.Enabled Then
                PressButtonResB()
                Exit Sub
            End If
            If btnResQ.Enabled Then
                PressButtonResQ()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves forward only to levels already built: after two narrowings nombreBahsDimn is 2, so
    ''' from level 0 two clicks reach level 2 and a third does nothing. The term box and button stay
    ''' disabled. The rest follows lblUp_Click, reading index niveauBahsDimn + 1 of each stack.
    ''' </summary>
    Private Sub lblDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDown.Click
        If niveauBahsDimn < nombreBahsDimn Then
            tbxBahsDimn.Enabled = False
            btnBahsDimn.Enabled = False
            niveauBahsDimn += 1
            btnResM.Enabled = False
            btnResN.Enabled = False
            btnResA.Enabled = False
            btnResH.Enabled = False
            btnResB.Enabled = False
            btnResQ.Enabled = False
            If collM(niveauBahsDimn + 1) > 0 Then
                btnResM.Enabled = True
                btnResM.Text = "كساندر " & (collM(niveauBahsDimn + 1))
            Else
                btnResM.Text = "كساندر "
            End If
            If collN(niveauBahsDimn + 1) > 0 Then
                btnResN.Enabled = True
                btnResN.Text = "النشرة القضائية " & (collN(niveauBahsDimn + 1))
            Else
                btnResN.Text = "النشرة القضائية "
            End If
            If collA(niveauBahsDimn + 1) > 0 Then
                btnResA.Enabled = True
                btnResA.Text = "العدل " & (collA(niveauBahsDimn + 1))
            Else
                btnResA.Text = "العدل "
            End If
            If collH(niveauBahsDimn + 1) > 0 Then
                btnResH.Enabled = True
                btnResH.Text = "اجتهادات حاتم " & (collH(niveauBahsDimn + 1))
            Else
                btnResH.Text = "اجتهادات حاتم "
            End If
            If collB(niveauBahsDimn + 1) > 0 Then
                btnResB.Enabled = True
                btnResB.Text = "مجموعة باز " & (collB(niveauBahsDimn + 1))
            Else
                btnResB.Text = "مجموعة باز "
            End If
            If collQ(niveauBahsDimn + 1) > 0 Then
                btnResQ.Enabled = True
                btnResQ.Text = "القرارات الكبرى " & (collQ(niveauBahsDimn + 1))
            Else
                btnResQ.Text = "القرارات الكبرى "
            End If
            Me.Text = "عدد النتائج: " & (collM(niveauBahsDimn + 1) + collN(niveauBahsDimn + 1) + collA(niveauBahsDimn + 1) + collH(niveauBahsDimn + 1) + collB(niveauBahsDimn + 1) + collQ(niveauBahsDimn + 1))
            DisplaySujetsBahsDimn()
            If btnResM.Enabled Then
                PressButtonResM()
                Exit Sub
            End If
            If btnResN.Enabled Then
                PressButtonResN()
                Exit Sub
            End If
            If btnResA.Enabled Then
                PressButtonResA()
                Exit Sub
            End If
            If btnResH.Enabled Then
                PressButtonResH()
                Exit Sub
            End If
            If btnResB.Enabled Then
                PressButtonResB()
                Exit Sub
            End If
            If btnResQ.Enabled Then
                PressButtonResQ()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles a double-click on a word in the results. An ordinal word for first to tenth gives 1
    ''' to 10. Any other word loses every "و" character, and Val reads its leading digits, so "و12"
    ''' gives 12; a word with no leading digits gives 0. A non-zero number that starts after
    ''' position 25 is checked as a possible law article reference. Anything else is passed on by
    ''' OuSuisJe. Any exception is swallowed.
    ''' </summary>
    Private Sub rtbxResultats_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbxResultats.DoubleClick
        Try
            Dim decision As Integer
            Dim rtbxActif As RichTextBox
            Dim selectedString As String
            Dim positionDTextSelecte As Integer
            rtbxActif = CType(sender, RichTextBox)
            selectedString = Trim(rtbxActif.SelectedText)
            positionDTextSelecte = rtbxActif.SelectionStart
            Select Case selectedString
                Case "الأولى" : decision = 1
                Case "الاولى" : decision = 1
                Case "الثانية" : decision = 2
                Case "الثالثة" : decision = 3
                Case "الرابعة" : decision = 4
                Case "الخامسة" : decision = 5
                Case "السادسة" : decision = 6
                Case "السابعة" : decision = 7
                Case "الثامنة" : decision = 8
                Case "التاسعة" : decision = 9
                Case "العاشرة" : decision = 10
                Case Else
                    selectedString = selectedString.Replace("و", "")
                    decision = CInt(Val(selectedString))
            End Select
            If IsNumeric(decision) And decision <> 0 And positionDTextSelecte > 25 Then
                Dim llocutionAvantLaMadda As String
                Dim positionLaMadda As Integer
                Dim llocutionApresLaMadda As String
                Dim longueurLlocutionApresLaMadda As Integer
                ' The text before the number is a window from 25 characters before the selection,
                ' 50 long, cut short near the end of the text. With 100 characters and a selection
                ' at 90, it runs from 65 to the end (35 characters); with a selection at 40, it
                ' runs from 15 to 64.
                If positionDTextSelecte + 25 > rtbxActif.Text.Length Then
                    llocutionAvantLaMadda = rtbxActif.Text.Substring(positionDTextSelecte - 25, rtbxActif.Text.Length - positionDTextSelecte + 25)
                Else
                    llocutionAvantLaMadda = rtbxActif.Text.Substring(positionDTextSelecte - 25, 50)
                End If
                ' This is the count of characters after the number. Up to 70 of them are taken, or
                ' one fewer than remain when 70 or fewer are left. With 100 characters, a
                ' selection at 90 and the number 12, 8 remain and 7 are taken from position 92.
                positionLaMadda = rtbxActif.Text.Length - (positionDTextSelecte + decision.ToString.Length)
                If positionLaMadda <= 70 Then
                    longueurLlocutionApresLaMadda = positionLaMadda - 1
                Else
                    longueurLlocutionApresLaMadda = 70
                End If
                llocutionApresLaMadda = rtbxActif.Text.Substring(positionDTextSelecte + decision.ToString.Length, longueurLlocutionApresLaMadda)
                ' The click is treated as an article reference only when one of these four forms
                ' of the word "article" appears in the window before the number.
                If (llocutionAvantLaMadda Like "*مادة*" Or llocutionAvantLaMadda Like "*مواد*" Or llocutionAvantLaMadda Like "*مادتين*" Or llocutionAvantLaMadda Like "*مادتان*") Then
                    If isAboT And isUpdatedT Then
                        Dim collLesArticles As New ArrayList
                        Dim leQanoun As String
                        Dim isMaritime As Boolean
                        Dim madda As Integer
                        ' Each collDeclinaisons entry lists "@"-separated forms of one law's name,
                        ' the first being the name itself. Every form found after the number adds
                        ' "position@name", with the position written as three digits; a form at
                        ' position 0 is ignored. Forms at 7 and 23 give "007@..." and "023@...".
                        For Each declinaison As String In collDeclinaisons
                            Dim declinaisons As String() = declinaison.Split("@"c)
                            For Each forme As String In declinaisons
                                forme = forme.Replace("@", "")
                                madda = llocutionApresLaMadda.IndexOf(forme)
                                If madda > 0 Then
                                    leQanoun = declinaisons(0)
                                    If leQanoun = "التجارة البحرية" Then
                                        isMaritime = True
                                    End If
                                    collLesArticles.Add(madda.ToString("000") & "@" & leQanoun)
                                End If
                            Next
                        Next
                        Dim titreLoi, leQanoun2, numeroLligneAjoutee, ligneAPrendre, looc As String
                        If collLesArticles.Count > 0 Then
                            ' If the maritime-commerce law is named anywhere in the window it
                            ' wins. Otherwise the law comes from the first "position@law" entry
                            ' after sorting, the positions written with three digits so that the
                            ' nearest comes first.
                            If isMaritime Then
                                looc = "التجارة البحرية"
                            Else
                                collLesArticles.Sort()
                                Dim premierMin() As String = Split(CStr(collLesArticles(0)), "@")
                                looc = premierMin(1)
                            End If
                        End If
                        ' When no law name was found, looc stays unset, and the handler ends below
                        ' without opening anything.
                        If looc <> "" Then
                            ' Walks miamPourDisplayWhileSearching. A line starting with "ووو" sets
                            ' the current law to its text before the first " - ". A line starting
                            ' with the article prefix, the number and a colon, under the chosen
                            ' law, starts the capture. Any other article line sets the number to
                            ' "0" and ends it. The lines between are appended. The colon keeps
                            ' article 5 from matching 50 or 51.
                            For Each ligneAjouteeDanslo As String In miamPourDisplayWhileSearching
                                If ligneAjouteeDanslo.StartsWith("ووو") Then
                                    Dim qSujet As String = ligneAjouteeDanslo.Replace("ووو", "")
                                    Dim qSujets As String() = Split(qSujet, " - ")
                                    leQanoun2 = qSujets(0)
                                ElseIf ligneAjouteeDanslo.StartsWith("المادة " & decision.ToString & ":") And leQanoun2 = looc Then
                                    numeroLligneAjoutee = decision.ToString
                                    titreLoi = "قانون " & leQanoun2
                                    ligneAPrendre = ligneAjouteeDanslo
                                ElseIf ligneAjouteeDanslo.StartsWith("المادة ") And Not ligneAjouteeDanslo.StartsWith("المادة " & decision.ToString & ":") Then
                                    numeroLligneAjoutee = "0"
                                ElseIf Not ligneAjouteeDanslo.StartsWith("المادة ") And leQanoun2 = looc And numeroLligneAjoutee = decision.ToString Then
                                    ligneAPrendre = ligneAPrendre & vbCrLf & ligneAjouteeDanslo
                                End If
                            Next
                            ' The article window opens only when both a title and a text were
                            ' found; either way the handler ends here.
                            If titreLoi <> "" And ligneAPrendre <> "" Then
                                FrmLawArticle.tbxMada.Text = ""
                                FrmLawArticle.lblLoiEtNumero.Text = titreLoi
                                FrmLawArticle.rtbxTexteArticle.Text = ligneAPrendre
                                FrmLawArticle.ShowDialog()
                            End If
                            Exit Sub
                        End If
                    ElseIf isAboT And Not isUpdatedT Then
                        MsgBox("قراءة نص هذه المادة مخصّص للمشتركين بالإصدار الثاني من فهرس التشريع" & vbCrLf & vbCrLf & "للإشتراك الإتصال بالرقم 01-555000", MsgBoxStyle.MsgBoxRtlReading, "المرجع")
                    ElseIf Not isAboT And Not isUpdatedT Then
                        MsgBox("قراءة نص هذه المادة مخصّص للمشتركين بفهرس التشريع" & vbCrLf & vbCrLf & "للإشتراك الإتصال بالرقم 01-555000", MsgBoxStyle.MsgBoxRtlReading, "المرجع")
                    End If
                    Exit Sub
                Else
                    ' A click on an article word that is not followed up here still opens the full
                    ' text when the M source is shown, or the page scan when the N source is.
                    If OuSuisJe = "inM" Then
                        OnDoubleClickedWhileInM()
                    ElseIf OuSuisJe = "inN" Then
                        OnDoubleClickedWhileInN()
                    End If
                End If
                Exit Sub
            End If
            ' A click that is not on a number routes to the M or N handler; for sources A, H, B
            ' and Q nothing happens.
            If OuSuisJe = "inM" Then
                OnDoubleClickedWhileInM()
            ElseIf OuSuisJe = "inN" Then
                OnDoubleClickedWhileInN()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens a page image for source N, and only when isAboZ is set. The page number is the digits
    ''' among the six characters just before the next line feed after the click, and the year is the
    ''' first four characters of the clicked line. On the first line LastIndexOf gives -1, so the
    ''' line starts at 0. On a last line with no line feed, or with no digits, an exception is
    ''' raised and the handler simply returns.
    ''' </summary>
    Public Sub OnDoubleClickedWhileInN()
        If Not isAboZ Then Exit Sub
        Try
            Dim positionEspSuiv As Integer = rtbxResultats.Text.IndexOf(vbLf, rtbxResultats.SelectionStart)
            Dim llocutionDandLEspSuiv As String = rtbxResultats.Text.Substring(positionEspSuiv - 6, 6)
            Dim pageSelectee As String = getNumeric(llocutionDandLEspSuiv)
            Dim positionEspPrecedent As Integer = rtbxResultats.Text.LastIndexOf(vbLf, rtbxResultats.SelectionStart)
            Dim annee As String = rtbxResultats.Text.Substring(positionEspPrecedent + 1, 4)
            ' The year and page are stored in shared fields before the fetch, and the minimum page
            ' is set to the clicked one.
            CurrentYear = annee
            CurrentPageN = CInt(pageSelectee)
            MinimumPageN = CInt(pageSelectee)
            Cursor = Cursors.WaitCursor
            GetImageFromServer(annee, pageSelectee)
            Cursor = Cursors.Default
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Keeps only the characters IsNumeric accepts, in order: "p. 12a" gives "12", and text with no
    ''' digit gives "".
    ''' </summary>
    Public Function getNumeric(ByVal value As String) As String
        Dim i As Integer
        Dim result As String = ""
        For i = 0 To value.Length - 1
            If IsNumeric(value(i)) Then
                result &= value(i)
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Opens the full text behind a clicked M entry. The clicked position must lie strictly inside
    ''' a recorded range: for "0@42@name" that means positions 1 to 41. For a range that does not
    ''' start at 0, the entry's text is taken, its first nine characters are dropped, and it is cut
    ''' three characters before the first "-" (or the first "(" when there is none). That fragment
    ''' is the key for the fallback search below.
    ''' </summary>
    Public Sub OnDoubleClickedWhileInM()
        Try
            Dim frmC As New frmFullTextC
            Dim fichierCritiqueEnClair As String
            Dim found As Boolean
            Dim positionStartSelection As Integer
            itemInColl = ""
            positionStartSelection = rtbxResultats.SelectionStart
            For Each leTotal As String In collDebutFinEtNumero
                Dim tabDebEtFin() As String = leTotal.Split("@"c)
                If positionStartSelection > Val(tabDebEtFin(0)) And positionStartSelection < Val(tabDebEtFin(1)) Then
                    If CDbl(tabDebEtFin(0)) > 0 Then
                        itemInColl = (Mid(rtbxResultats.Text, CInt(tabDebEtFin(0)), CInt(Val(tabDebEtFin(1)) - Val(tabDebEtFin(0)))))
                        itemInColl = Mid(itemInColl, 10)
                        Dim pos As Integer = itemInColl.IndexOf("-")
                        Dim pos2 As Integer = itemInColl.IndexOf("(")
                        If pos > -1 Then
                            itemInColl = Strings.Left(itemInColl, pos - 3)
                        Else
                            itemInColl = Strings.Left(itemInColl, pos2 - 3)
                        End If
                    End If
                    ' The third field of the range is the file name, looked up in the ftidr
                    ' folder. The full text is shown only when GetAnneeTahdith reaches the
                    ' threshold; otherwise a notice is shown. The form opens without blocking, and
                    ' the search stops at the first file found.
                    fichierCritiqueEnClair = "C:\meldeto\ftidr\" & tabDebEtFin(2)
                    If IO.File.Exists(fichierCritiqueEnClair) Then
                        found = True
                        If Val(GetAnneeTahdith()) >= 2014 Then
                            frmC.RichTextBox1.Text = My.Computer.FileSystem.ReadAllText(fichierCritiqueEnClair, System.Text.Encoding.Default)
                        Else
                            frmC.RichTextBox1.Text = "This feature is only available to subscribers to the latest update"
                        End If
                        frmC.Show()
                        Exit For
                    End If
                End If
            Next

            'نصير نقلبو ونبحثو fichier momou sum file
            If Not found And itemInColl <> "" Then
                ' collSumFileC is read as flat records of eight items: item 5 is the summary and
                ' item 7 the encoded file name, decoded by jodecryptC. Every record whose summary
                ' contains the fragment and whose file exists writes into the same frmC, so the
                ' last match's text is the one left on screen.
                For i As Integer = 0 To collSumFileC.Count - 1 Step 8
                    Dim sum As String = CStr(collSumFileC(i + 5))
                    Dim ScritiqueCryptee As String = CStr(collSumFileC(i + 7))
                    If sum.Contains(itemInColl) Then
                        fichierCritiqueEnClair = "C:\meldeto\ftidr\" & jodecryptC(ScritiqueCryptee)
                        If IO.File.Exists(fichierCritiqueEnClair) Then
                            If Val(GetAnneeTahdith()) >= 2014 Then
                                frmC.RichTextBox1.Text = My.Computer.FileSystem.ReadAllText(fichierCritiqueEnClair, System.Text.Encoding.Default)
                            Else
                                frmC.RichTextBox1.Text = "This feature is only available to subscribers to the latest update"
                            End If
                            frmC.Show()
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub rtbxResultats_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbxResultats.TextChanged
    End Sub
End Class
