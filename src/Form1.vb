Imports Microsoft.Win32
Imports System.Threading

''' <summary>
''' Main search form of the program: on first load it picks a reachable server, makes sure a local
''' data folder holds the expected downloaded files, asks once for a user name, and loads decrypted
''' law texts into shared collections. Every load then fills the subject, source and year pickers
''' from the local text files and shows the simple search screen. The user either types to filter a
''' plain-text subject list or, in the detailed screen, builds up to six subjects, sources and a
''' year range. The search button packs these choices into "@"-delimited plain and jocrypt strings
''' in shared variables and hands control to Form2. Closing the form or pressing the exit button
''' sends a usage log line by e-mail and ends the process. A group of public routines rework record
''' files on fixed desktop paths and are not reached from any handler in this form.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Every subject line read from fimsujets.txt by RemplissageCombo("Sujets"); WordSearchInSujets
    ''' filters this list, so it stays empty until that call has run.
    ''' </summary>
    Dim coll As New Collection

    ''' <summary>
    ''' Exit path, also reached from FormClosed: it measures session length, builds one log line,
    ''' e-mails it and then stops the whole process with End, so nothing placed after the e-mail
    ''' call runs.
    ''' </summary>
    Private Sub btnInhaa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInhaa.Click
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Hide()

        'FERMETURE OUVERTURE STATS///////////////////
        Dim Logs As String
        Dim DureeEnMinutes As Integer
        ' The registered owner is read from the Windows version key under HKLM; GetValue falls
        ' back to the literal "empty" when the value is absent.
        Dim objRegistryKey As RegistryKey = Registry.LocalMachine
        Dim objSubKey As RegistryKey = objRegistryKey.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion")
        RegisteredOwner = objSubKey.GetValue("RegisteredOwner", "empty")

        HeureFermeture = System.DateTime.Now
        ' The seconds since heureOuverture are divided by 60, and assigning the Double result to
        ' an Integer rounds it to the nearest integer, with halves going to the even neighbour:
        ' 150 s gives 2.5 and then 2, while 210 s gives 3.5 and then 4.
        DureeEnMinutes = DateDiff(DateInterval.Second, heureOuverture, HeureFermeture) / 60

        Dim VersionF As String
        VersionF = lblWD.Text

        Dim DateOuverture As String
        ' The date is built from its parts with no zero padding, so day and month can be one or
        ' two digits.
        DateOuverture = CStr(DateAndTime.Today.Day) & "/" & CStr(DateAndTime.Today.Month) & "/" & CStr(DateAndTime.Today.Year)

        ' The line has the form "(CodeClient) Logs F - version - date - owner =minutes=", with the
        ' minutes wrapped in equals signs.
        Logs = "(" & CodeClient & ")" & " Logs F - " & VersionF & " - " & DateOuverture & " - " & RegisteredOwner & " =" & DureeEnMinutes.ToString & "="
        Module3.EmailToMyGmail(Logs, "")

        End

    End Sub

    ''' <summary>
    ''' This returns the ProcessorId of the first Win32_Processor instance found through WMI. Later
    ''' instances are only checked while strID is still empty, and the result is an empty string
    ''' when no instance is returned.
    ''' </summary>
    Function cpuID() As String
        Dim mc As System.Management.ManagementClass
        Dim moc As System.Management.ManagementObjectCollection
        Dim mo As System.Management.ManagementObject
        Dim strID As String = String.Empty
        mc = New System.Management.ManagementClass("Win32_Processor")
        moc = mc.GetInstances()
        For Each mo In moc
            If strID = String.Empty Then
                strID = mo.Properties("ProcessorId").Value.ToString()
            End If
        Next
        Return strID
    End Function

    ''' <summary>
    ''' Closing the form runs the same logging and End path as the exit button.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        btnInhaa_Click(sender, e)
    End Sub
    '////////////////////////////////
    Public Sub ExtractSujets()
        ' This gathers the distinct first lines (subjects) of the records in three source files
        ' and appends them to one output file, then shows how many were written.
        Dim listeSujets As New ArrayList
        Dim zeSujet As String
        Dim zeCompteur As Integer

        FileOpen(1, "C:\users\user1\desktop\mom\A.txt", OpenMode.Input)
        ' Records in A.txt are four lines long with the subject first. LineInput raises an error
        ' once it reads past the end, so the file must hold whole records.
        While Not EOF(1)
            zeSujet = LineInput(1)
            LineInput(1)
            LineInput(1)
            LineInput(1)
            ' ArrayList.Contains makes each duplicate check a linear scan. The first occurrence
            ' keeps its position, so the output follows the order of first appearance across A, B
            ' and then M.
            If Not listeSujets.Contains(zeSujet) Then
                listeSujets.Add(zeSujet)
            End If
        End While
        FileClose(1)

        FileOpen(1, "C:\users\user1\desktop\mom\B.txt", OpenMode.Input)
        While Not EOF(1)
            zeSujet = LineInput(1)
            LineInput(1)
            LineInput(1)
            LineInput(1)
            If Not listeSujets.Contains(zeSujet) Then
                listeSujets.Add(zeSujet)
            End If
        End While
        FileClose(1)

        FileOpen(1, "C:\users\user1\desktop\mom\M.txt", OpenMode.Input)
        ' M.txt records are five lines long, one more than A and B, so one extra line is skipped
        ' here.
        While Not EOF(1)
            zeSujet = LineInput(1)
            LineInput(1)
            LineInput(1)
            LineInput(1)
            LineInput(1)
            If Not listeSujets.Contains(zeSujet) Then
                listeSujets.Add(zeSujet)
            End If
        End While
        FileClose(1)

        ' Append mode adds to any earlier run's output instead of replacing it, so running this
        ' twice writes the subjects twice.
        FileOpen(2, "C:\users\user1\desktop\mom\FE14Sujets.txt", OpenMode.Append)

        For Each zeSujet In listeSujets
            PrintLine(2, zeSujet)
            zeCompteur += 1
        Next
        FileClose(2)

        MsgBox(zeCompteur.ToString)
    End Sub

    ''' <summary>
    ''' Copies from AE, BE and ME only the records whose first line appears in
    ''' ListeFinaleSujetsE.txt, appending them to fimA, fimB and fimM, and reports a match count for
    ''' each source.
    ''' </summary>
    Public Sub CreerEDataFilessDefinitifs()
        Dim ze4montAvant As String
        Dim ze4montApres As String
        Dim zeSujet As String
        Dim zeSource As String
        Dim zeAnnee As String

        Dim nbSujetsTrouves As Integer
        Dim nbSujetsTrouvesB As Integer
        Dim nbSujetsTrouvesM As Integer

        Dim collSujets As New ArrayList

        ' File number 3 stays open for the whole routine and is only closed at the end, so numbers
        ' 1 and 2 are reused for each source and output pair.
        FileOpen(3, "C:\users\user1\desktop\Files pour FP\ListeFinaleSujetsE.txt", OpenMode.Input)
        While Not EOF(3)
            zeSujet = LineInput(3)
            If Not collSujets.Contains(zeSujet) Then
                collSujets.Add(zeSujet)
            End If
        End While

        FileOpen(2, "C:\users\user1\desktop\Files pour FP\fimA.txt", OpenMode.Append)
        FileOpen(1, "C:\users\user1\desktop\Files pour FP\AE.txt", OpenMode.Input)
        While Not EOF(1)
            ze4montAvant = LineInput(1)
            zeSujet = LineInput(1)
            zeSource = LineInput(1)
            zeAnnee = LineInput(1)

            ' The test is on the record's first line (ze4montAvant), and the whole four-line
            ' record is copied unchanged when it matches.
            If collSujets.Contains(ze4montAvant) Then
                nbSujetsTrouves = nbSujetsTrouves + 1
                PrintLine(2, ze4montAvant)
                PrintLine(2, zeSujet)
                PrintLine(2, zeSource)
                PrintLine(2, zeAnnee)
            End If

        End While
        FileClose(1)
        FileClose(2)

        MsgBox("Adl " & nbSujetsTrouves.ToString)

        FileOpen(2, "C:\users\user1\desktop\Files pour FP\fimB.txt", OpenMode.Append)
        FileOpen(1, "C:\users\user1\desktop\Files pour FP\BE.txt", OpenMode.Input)
        While Not EOF(1)
            ze4montAvant = LineInput(1)
            zeSujet = LineInput(1)
            zeSource = LineInput(1)
            zeAnnee = LineInput(1)
            If collSujets.Contains(ze4montAvant) Then
                nbSujetsTrouvesB = nbSujetsTrouvesB + 1

                PrintLine(2, ze4montAvant)
                PrintLine(2, zeSujet)
                PrintLine(2, zeSource)
                PrintLine(2, zeAnnee)
            End If
        End While
        FileClose(1)
        FileClose(2)


        MsgBox("Baz " & nbSujetsTrouvesB.ToString)

        FileOpen(2, "C:\users\user1\desktop\Files pour FP\fimM.txt", OpenMode.Append)
        FileOpen(1, "C:\users\user1\desktop\Files pour FP\ME.txt", OpenMode.Input)
        ' ME.txt records carry a fifth line (ze4montApres), which is read and copied with the
        ' others so that record boundaries stay aligned.
        While Not EOF(1)
            ze4montAvant = LineInput(1)
            zeSujet = LineInput(1)
            zeSource = LineInput(1)
            zeAnnee = LineInput(1)
            ze4montApres = LineInput(1)
            If collSujets.Contains(ze4montAvant) Then
                nbSujetsTrouvesM = nbSujetsTrouvesM + 1

                PrintLine(2, ze4montAvant)
                PrintLine(2, zeSujet)
                PrintLine(2, zeSource)
                PrintLine(2, zeAnnee)
                PrintLine(2, ze4montApres)
            End If
        End While
        FileClose(1)
        FileClose(2)

        MsgBox("Marjaa " & nbSujetsTrouvesM.ToString)

        FileClose(3)
        MsgBox("fin")
    End Sub

    ''' <summary>
    ''' Rewrites the first line of every record in A, B and M using an old-to-new mapping, and
    ''' copies all other lines unchanged into new "nouveau" files.
    ''' </summary>
    Public Sub RemplacerSujets()

        Dim ze4montAvant As String
        Dim ze4montApres As String
        Dim zeSujet As String
        Dim zeSource As String
        Dim zeAnnee As String

        Dim collAncienSujet As New ArrayList
        Dim collNouveauSujet As New ArrayList

        Dim toutesLesValeurses() As String


        FileOpen(3, "C:\users\user1\Desktop\mom\sujAnciensNouveaux.txt", OpenMode.Input)
        While Not EOF(3)
            ' Each mapping line is "old@new". UBound greater than 0 means at least one "@" was
            ' present, so lines without one are skipped, and any fields after the second are
            ' ignored.
            toutesLesValeurses = Split(LineInput(3), "@")
            ' Only the first mapping for a given old value is kept. With "X@Y" followed by "X@Z",
            ' X maps to Y. The two ArrayLists stay index-aligned because they are always added to
            ' together.
            If UBound(toutesLesValeurses) > 0 AndAlso Not collAncienSujet.Contains(toutesLesValeurses(0)) Then
                collAncienSujet.Add(toutesLesValeurses(0))
                collNouveauSujet.Add(toutesLesValeurses(1))
            End If
        End While


        FileOpen(2, "C:\users\user1\Desktop\mom\fimAnouveau.txt", OpenMode.Append)
        FileOpen(1, "C:\users\user1\Desktop\mom\A.txt", OpenMode.Input)

        While Not EOF(1)
            ze4montAvant = LineInput(1)
            zeSujet = LineInput(1)
            zeSource = LineInput(1)
            zeAnnee = LineInput(1)

            ' IndexOf finds the old value's slot, and the same index in collNouveauSujet gives the
            ' replacement. A first line with no mapping is written as it is.
            If collAncienSujet.Contains(ze4montAvant) Then
                PrintLine(2, collNouveauSujet.Item(collAncienSujet.IndexOf(ze4montAvant)))
            Else
                PrintLine(2, ze4montAvant)
            End If


            PrintLine(2, zeSujet)
            PrintLine(2, zeSource)
            PrintLine(2, zeAnnee)

        End While
        FileClose(1)
        FileClose(2)
        '////////////////////////////////////////

        FileOpen(2, "C:\users\user1\desktop\mom\fimBnouveau.txt", OpenMode.Append)
        FileOpen(1, "C:\users\user1\desktop\mom\B.txt", OpenMode.Input)
        While Not EOF(1)
            ze4montAvant = LineInput(1)
            zeSujet = LineInput(1)
            zeSource = LineInput(1)
            zeAnnee = LineInput(1)


            If collAncienSujet.Contains(ze4montAvant) Then
                PrintLine(2, collNouveauSujet.Item(collAncienSujet.IndexOf(ze4montAvant)))
            Else
                PrintLine(2, ze4montAvant)
            End If

            PrintLine(2, zeSujet)
            PrintLine(2, zeSource)
            PrintLine(2, zeAnnee)

        End While
        FileClose(1)
        FileClose(2)

        '////////////////////////////////////////

        FileOpen(2, "C:\users\user1\desktop\mom\fimMnouveau.txt", OpenMode.Append)
        FileOpen(1, "C:\users\user1\desktop\mom\M.txt", OpenMode.Input)
        While Not EOF(1)
            ze4montAvant = LineInput(1)
            zeSujet = LineInput(1)
            zeSource = LineInput(1)
            zeAnnee = LineInput(1)
            ze4montApres = LineInput(1)

            ' The M records keep their fifth line, which is passed through after the first four so
            ' the output has the same record length as the input.
            If collAncienSujet.Contains(ze4montAvant) Then
                PrintLine(2, collNouveauSujet.Item(collAncienSujet.IndexOf(ze4montAvant)))
            Else
                PrintLine(2, ze4montAvant)
            End If

            PrintLine(2, zeSujet)
            PrintLine(2, zeSource)
            PrintLine(2, zeAnnee)
            PrintLine(2, ze4montApres)

        End While
        FileClose(1)
        FileClose(2)

        FileClose(3)
        MsgBox("fin")
    End Sub

    ''' <summary>
    ''' If the marker file is reachable on ActiveSite, the process ends at once, before any setup.
    ''' This happens on every load because the check sits outside the first-load block.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Connexion.FileIsOnWeb(ActiveSite & "/DocsDemoF/DSBLdemoF.txt") Then
            End
        End If

        ' compteur is shared beyond this form. Only the load that brings it to 1 does the server
        ' choice, download, user-name prompt and law loading; later loads skip straight to filling
        ' the pickers.
        compteur = compteur + 1
        If compteur = 1 Then
            Dim fd As New frmDownload
            fd.Show()
            fd.Label1.Text = "... checking servers ..."
            fd.Text = fd.Text + "DEMO"
            fd.Refresh()

            ' The primary server is tried first, then the backup. ActiveSite holds whichever
            ' answered and is used for every later download. When neither answers, the process
            ' ends.
            If Connexion.CheckConnection("http://www.primary.example") Then
                ActiveSite = "http://www.primary.example"
            ElseIf Connexion.CheckConnection("http://www.backup.example") Then
                ActiveSite = "http://www.backup.example"
            Else
                MsgBox("Cannot connect to both servers", MsgBoxStyle.Critical, "")
                End
            End If

            fd.Label1.Text = "... Downloading data files- Please wait ..."
            fd.Refresh()

            ' A missing data folder is created and filled. An existing one is wiped and refilled
            ' unless it holds exactly 15 files, which is the number of files DownloadFfiles
            ' fetches.
            If Not System.IO.Directory.Exists("C:\Windows\xfim16") Then
                System.IO.Directory.CreateDirectory("C:\Windows\xfim16")
                DownloadFfiles()
            Else
                Dim AllFiles() As String
                AllFiles = System.IO.Directory.GetFiles("C:\Windows\xfim16")
                If AllFiles.Length <> 15 Then
                    System.IO.Directory.Delete("C:\Windows\xfim16", True)
                    System.IO.Directory.CreateDirectory("C:\Windows\xfim16")
                    DownloadFfiles()
                End If

            End If

            fd.Hide()


            ' The name is asked for only while the saved setting is empty. An answer shorter than
            ' 5 characters, or a cancelled prompt that returns "", ends the process, so CodeClient
            ' is always set once this block finishes.
            If My.Settings.NomUser = "" Then
                Dim entreeUser = InputBox("Please enter your name:", "")
                If entreeUser <> "" And entreeUser.Length >= 5 Then
                    My.Settings.NomUser = entreeUser
                    My.Settings.Save()
                    CodeClient = My.Settings.NomUser

                Else
                    End
                End If
            Else
                CodeClient = My.Settings.NomUser
            End If

            ' heureOuverture is the session start that the exit path subtracts from to get the
            ' logged minutes.
            heureOuverture = System.DateTime.Now
            VersionF = lblWD.Text
            lblCurrentYear.Text = Now.Year.ToString

            Dim objRegistryKey As RegistryKey = Registry.LocalMachine
            Dim objSubKey As RegistryKey = objRegistryKey.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion")
            ' The Windows product name goes into WinVersion, which is appended to every error
            ' report e-mailed from this form.
            WinVersion = objSubKey.GetValue("ProductName", "empty")

            fd.Show()
            fd.Label1.Text = ".... Loading Fahras ...."
            fd.Refresh()
            Dim FSO = CreateObject("Scripting.FileSystemObject")
            Dim drivePath
            Dim dr = FSO.GetDrive(FSO.GetDriveName(FSO.GetAbsolutePathName(drivePath)))

            With FSO
                ' The folder and six named data files must exist. Each missing one shows a
                ' critical message and ends the process before the folder is hidden and the law
                ' texts are loaded.
                If Not .FolderExists("C:\WINDOWS\xfim16") Then
                    MsgBox("Some folders are missing. Please contact Fennotra" & vbCr & "(01/555010-1)", MsgBoxStyle.Critical, "Fennotra: Warning message")
                    End
                End If

                If Not .FileExists("C:\WINDOWS\xfim16\fimsujets.txt") Then
                    MsgBox("Some files are missing. Please contact Fennotra" & vbCr & "(01/555010-1)", MsgBoxStyle.Critical, "Fennotra: Warning message")
                    End
                End If

                If Not .FileExists("C:\WINDOWS\xfim16\fimsources.txt") Then
                    MsgBox("Some files are missing. Please contact Fennotra" & vbCr & "(01/555010-1)", MsgBoxStyle.Critical, "Fennotra: Warning message")
                    End
                End If

                If Not .FileExists("C:\WINDOWS\xfim16\fimannees.txt") Then
                    MsgBox("Some files are missing. Please contact Fennotra" & vbCr & "(01/555010-1)", MsgBoxStyle.Critical, "Fennotra: Warning message")
                    End
                End If

                If Not .FileExists("C:\WINDOWS\xfim16\fimanneetahdith.txt") Then
                    MsgBox("Some files are missing. Please contact Fennotra" & vbCr & "(01/555010-1)", MsgBoxStyle.Critical, "Fennotra: Warning message")
                    End
                End If

                If Not .FileExists("C:\WINDOWS\xfim16\fimmusaed.rtf") Then
                    MsgBox("Some files are missing. Please contact Fennotra" & vbCr & "(01/555010-1)", MsgBoxStyle.Critical, "Fennotra: Warning message")
                    End
                End If

                If Not .FileExists("C:\WINDOWS\xfim16\fimcontents.rtf") Then
                    MsgBox("Some files are missing. Please contact Fennotra" & vbCr & "(01/555010-1)", MsgBoxStyle.Critical, "Fennotra: Warning message")
                    End
                End If
            End With
            ' The data folder is given the Hidden attribute once all the checks have passed.
            SetAttr("C:\WINDOWS\xfim16", FileAttribute.Hidden)
            LoadArticlesLoisPourDisplayWhileSearching()
            fd.Hide()

        End If

        ' This runs on every load, whether or not it is the first, and fills the pickers again
        ' from the local files.
        ClearMomFiles(0, 30)
        RemplissageCombo("Sujets")
        RemplissageCombo("Sources")
        RemplissageCombo("Annees")


        ' Create ToolTip info
        ToolTip1.SetToolTip(cboChoixSujets, "اختيار 6 مواضيع كحد أقصى")
        ToolTip1.SetToolTip(lbxSources, "الكبس مرتين على مصدر لإلغائه")
        ToolTip1.SetToolTip(lbxSujets, "الكبس مرتين على موضوع لإلغائه")
        ToolTip1.SetToolTip(tbxMin, "الكبس مرتين على سنة لإلغاء السنوات")
        ToolTip1.SetToolTip(tbxIla, "الكبس مرتين على سنة لإلغاء السنوات")
        ToolTip1.SetToolTip(btnBahs, "الكبس هنا للبحث عن المواضيع والمصادر والسنوات المختارة أعلاه")


        ' The title gets a suffix whose year comes from GetAnneeTahdith.
        Me.Text = Me.Text & " - تحديث سنة " & GetAnneeTahdith()

        ' The subject box shows the whole subject file as plain text, which the typed filter later
        ' replaces.
        rtbxSujets.LoadFile("C:\WINDOWS\xfim16\fimsujets.txt", RichTextBoxStreamType.PlainText)

        ShowScreenAadi()

        Module3.fd.Hide()
    End Sub
    ''' <summary>
    ''' Downloads the 15 data files one by one from ActiveSite into the local data folder. The
    ''' progress label text is set to fixed wording between groups of files.
    ''' </summary>
    Public Sub DownloadFfiles()
        '//download
        Dim fd As New frmDownload
        fd.Show()
        fd.rtbxAnnonceCurrent.Text = "Contact Fennotra (01-555010) for assistance"
        fd.Refresh()

        Try
            ' Any failed download lands in the single Catch, which ends the process. Files fetched
            ' before the failure stay on disk, and the next start's count check will see fewer
            ' than 15 files and download everything again.
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/ARW06DN.ICO", "C:\Windows\xfim16\ARW06DN.ICO")
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/ARW06UP.ICO", "C:\Windows\xfim16\ARW06UP.ICO")
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimAc.txt", "C:\Windows\xfim16\fimAc.txt")

            fd.Label1.Text = "... Downloading data files- 10 of 70 ..."
            fd.Refresh()
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimannees.txt", "C:\Windows\xfim16\fimannees.txt")
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimanneetahdith.txt", "C:\Windows\xfim16\fimanneetahdith.txt")
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimBc.txt", "C:\Windows\xfim16\fimBc.txt")

            fd.Label1.Text = "... Downloading data files- 20 of 70 ..."
            fd.Refresh()
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimcontents.rtf", "C:\Windows\xfim16\fimcontents.rtf")
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimHc.txt", "C:\Windows\xfim16\fimHc.txt")

            fd.Label1.Text = "... Downloading data files- 30 of 70 ..."
            fd.Refresh()
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimMc.txt", "C:\Windows\xfim16\fimMc.txt")

            fd.Label1.Text = "... Downloading data files- 50 of 70 ..."
            fd.Refresh()
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimmusaed.rtf", "C:\Windows\xfim16\fimmusaed.rtf")
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimNc.txt", "C:\Windows\xfim16\fimNc.txt")

            fd.Label1.Text = "... Downloading data files- 60 of 70 ..."
            fd.Refresh()
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimQc.txt", "C:\Windows\xfim16\fimQc.txt")

            fd.Label1.Text = "... Downloading data files- 65 of 70 ..."
            fd.Refresh()
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimsources.txt", "C:\Windows\xfim16\fimsources.txt")
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/fimsujets.txt", "C:\Windows\xfim16\fimsujets.txt")
            My.Computer.Network.DownloadFile(ActiveSite & "/DocsDemoF/xfim16/ijti.ico", "C:\Windows\xfim16\ijti.ico")

        Catch ex As Exception
            MsgBox("Download error. Please try again later")
            End
        End Try
        fd.Hide()
    End Sub
    ''' <summary>
    ''' Fills collDeclinaisons from a downloaded list and miamPourDisplayWhileSearching from
    ''' decrypted text files. The decrypted copies are deleted after they are read.
    ''' </summary>
    Public Sub LoadArticlesLoisPourDisplayWhileSearching()

        Dim ligneEnCours As String
        Dim ze4montAvant As String
        Dim nomFiler As String
        Dim collNss() As String

        ' This uses the frmDownload default instance, not the fd local of Form1_Load.
        frmDownload.Label1.Text = "...Downloading latest law definitions..."
        frmDownload.Refresh()

        ' The primary URL is tried before the backup. An old copy of the target file is deleted
        ' first so a stale list is never read. When neither URL is found, nothing is downloaded
        ' and the read below is skipped.
        If Connexion.FileIsOnWeb("http://www.primary.example/loisPourCE.txt") Then
            If System.IO.File.Exists("C:\Windows\qwnnprcass.rmw") Then
                System.IO.File.Delete("C:\Windows\qwnnprcass.rmw")
            End If
            DownloadFile("http://www.primary.example/loisPourCE.txt", "C:\Windows\qwnnprcass.rmw")
        ElseIf Connexion.FileIsOnWeb("http://www.backup.example/loisPourCE.txt") Then
            If System.IO.File.Exists("C:\Windows\qwnnprcass.rmw") Then
                System.IO.File.Delete("C:\Windows\qwnnprcass.rmw")
            End If
            DownloadFile("http://www.backup.example/loisPourCE.txt", "C:\Windows\qwnnprcass.rmw")
        End If


        ' Every line of the downloaded list is appended to collDeclinaisons, then the local copy
        ' is deleted.
        If System.IO.File.Exists("C:\Windows\qwnnprcass.rmw") Then
            FileOpen(6, "C:\Windows\qwnnprcass.rmw", OpenMode.Input)
            While Not EOF(6)
                collDeclinaisons.Add(LineInput(6))
            End While
            FileClose(6)
            System.IO.File.Delete("C:\Windows\qwnnprcass.rmw")
        End If

        ' This must run before the directory listing below, because it rebuilds the nss folder
        ' from the encrypted nssCR folder.
        DecryptFolderNss()

        collNss = System.IO.Directory.GetFiles("C:\Windows\mshlgl\nss")

        For Each nomFiler In collNss
            FileOpen(1, nomFiler, OpenMode.Input)
            ze4montAvant = LineInput(1)
            ' The first line of each file gets a fixed three-character prefix, so a file's start
            ' can be told apart in the combined list.
            miamPourDisplayWhileSearching.Add("ووو" & ze4montAvant) '3 ohod w wahda ula
            While Not EOF(1)
                ligneEnCours = LineInput(1)
                ' Lines that start with "<<" are dropped; all other lines are added as they are.
                If ligneEnCours.StartsWith("<<") Then
                    '///
                Else
                    miamPourDisplayWhileSearching.Add(ligneEnCours) '3 ohod w wahed ula
                End If
            End While

            FileClose(1)
        Next
        If System.IO.Directory.Exists("C:\Windows\mshlgl\nss") Then
            System.IO.Directory.Delete("C:\Windows\mshlgl\nss", True)
        End If
    End Sub

    ''' <summary>
    ''' Recreates an empty nss folder and writes a decrypted copy of every file in nssCR into it. On
    ''' Error Resume Next lets any failing step be skipped without stopping the loop.
    ''' </summary>
    Public Sub DecryptFolderNss()
        On Error Resume Next
        If System.IO.Directory.Exists("C:\Windows\mshlgl\nss") Then
            System.IO.Directory.Delete("C:\Windows\mshlgl\nss", True)
        End If
        If Not System.IO.Directory.Exists("C:\Windows\mshlgl\nss") Then
            System.IO.Directory.CreateDirectory("C:\Windows\mshlgl\nss")
        End If

        Dim nameFilee As String
        Dim pathFileCurrent As String
        Dim nameFileCurrent As String

        Dim Files() As String
        Dim Entry As Integer

        Files = System.IO.Directory.GetFiles("C:\WINDOWS\mshlgl\nssCR")
        For Entry = 0 To UBound(Files)
            pathFileCurrent = Files(Entry)
            nameFileCurrent = System.IO.Path.GetFileName(pathFileCurrent)
            ' Output names drop the "CR" before the extension, so "abcCR.txt" becomes "abc.txt". A
            ' name without "CR.txt" is kept as it is.
            nameFilee = Replace(nameFileCurrent, "CR.txt", ".txt")
            DecryptFile("papa", pathFileCurrent, "C:\WINDOWS\mshlgl\nss\" & nameFilee)
        Next

    End Sub
    '////////////////////////////////////////////////
    Public Sub WordSearchInSujets()
        Try
            Dim j As String

            rtbxSujets.Clear()
            ' Like is given "*text*", so a match means the typed text appears anywhere in the
            ' subject. Characters such as ?, # or [ in the typed text act as Like pattern symbols,
            ' not as literal characters.
            For Each j In coll
                If j Like "*" & tbxChoixSujet.Text & "*" Then
                    ' The matches are joined with CRLF and no leading separator. The highlight
                    ' pass is run again over the whole box after each added match.
                    If rtbxSujets.Text = "" Then rtbxSujets.Text = j Else rtbxSujets.Text = rtbxSujets.Text & vbCrLf & j
                    PutRtbxStrInYellow(tbxChoixSujet.Text, rtbxSujets)
                End If
            Next
        Catch ex As Exception
            EmailToMyGmail(CodeClient & "-" & RegisteredOwner & "-" & "ERR FE " & "WordSearchInSujets", ex.ToString & vbCrLf & vbCrLf & WinVersion)
        End Try
    End Sub
    ''' <summary>
    ''' Walks every occurrence of the string in the box, selects each one, sets the selection
    ''' background to white and returns the number of hits.
    ''' </summary>
    Function PutRtbxStrInYellow(ByVal strAChercher As String, ByVal rtbxOuChercher As System.Windows.Forms.RichTextBox) As Integer
        On Error Resume Next
        Dim index As Integer = 0
        Dim Pos As Integer
        Dim IntOfHits As Integer = 0
        While Pos <> -1
            Pos = rtbxOuChercher.Find(strAChercher, index, RichTextBoxFinds.None)
            If Pos <> -1 Then rtbxOuChercher.Select(Pos, strAChercher.Length)
            If Pos <> -1 Then IntOfHits += 1
            rtbxOuChercher.SelectionBackColor = Color.White
            ' The next search starts just past the current hit. When a hit ends exactly at the end
            ' of the text, the search term is swapped for a fixed string, so the next Find
            ' normally returns -1 and the loop stops.
            If Pos + rtbxOuChercher.SelectionLength <> rtbxOuChercher.TextLength Then
                index = Pos + rtbxOuChercher.SelectionLength
            Else : strAChercher = "hgfgjhgjkhjhdgfcjhi"
            End If
        End While
        Return IntOfHits
    End Function

    ''' <summary>
    ''' Fills one picker group from its local file, chosen by the key "Sujets", "Sources" or
    ''' "Annees". An unknown key does nothing. Errors are e-mailed instead of being shown.
    ''' </summary>
    Public Sub RemplissageCombo(ByVal lequel As String)
        '///////ramli elli lehon
        Dim zeTetri3ai As String
        Try
            Select Case lequel
                Case "Sujets"
                    FileOpen(1, "C:\WINDOWS\xfim16\fimsujets.txt", OpenMode.Input)
                    While Not EOF(1)
                        zeTetri3ai = LineInput(1)
                        cboChoixSujets.Items.Add(zeTetri3ai)
                        cboChoixSujets.AutoCompleteCustomSource.Add(zeTetri3ai)
                        ' Subjects feed three places: the combo items, its autocomplete source and
                        ' the coll list used by the typed search.
                        coll.Add(zeTetri3ai)
                    End While

                    FileClose(1)

                Case "Sources"
                    FileOpen(1, "C:\WINDOWS\xfim16\fimsources.txt", OpenMode.Input)
                    ' Two fixed entries come before the file's sources: an all-sources item and a
                    ' "---" separator. cboChoixSources_SelectedIndexChanged treats both specially.
                    cboChoixSources.Items.Add("كل المصادر")
                    cboChoixSources.Items.Add("---")
                    While Not EOF(1)
                        cboChoixSources.Items.Add(LineInput(1))
                    End While
                    FileClose(1)

                Case "Annees"
                    ' The years file is read twice, once for each of the two year combos.
                    FileOpen(1, "C:\WINDOWS\xfim16\fimannees.txt", OpenMode.Input)
                    While Not EOF(1)
                        cboChoixMin.Items.Add(LineInput(1))
                    End While
                    FileClose(1)
                    FileOpen(1, "C:\WINDOWS\xfim16\fimannees.txt", OpenMode.Input)
                    While Not EOF(1)
                        cboChoixIla.Items.Add(LineInput(1))
                    End While
                    FileClose(1)

            End Select
        Catch ex As Exception
            EmailToMyGmail(CodeClient & "-" & RegisteredOwner & "-" & "ERR FE " & "RemplissageCombo", ex.ToString & vbCrLf & vbCrLf & WinVersion)
        End Try

    End Sub

    Private Sub cboChoixSujets_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboChoixSujets.KeyPress
        ' While ForceArabic is on, each typed key is replaced by LatinToArabic's mapping. The flag
        ' is switched by double-clicking lblMawadih.
        If ForceArabic Then e.KeyChar = LatinToArabic(e.KeyChar)
    End Sub
    Private Sub cboChoixSujets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChoixSujets.SelectedIndexChanged
        If cboChoixSujets.Text = "" Then Exit Sub
        ' At most six subjects can be listed, and a subject already in the list is not added a
        ' second time.
        If lbxSujets.Items.Count < 6 Then
            If Not lbxSujets.Items.Contains(cboChoixSujets.Text) Then lbxSujets.Items.Add(cboChoixSujets.Text)
        Else
            MsgBox("الحد الأقصى هو 6 مواضيع")
        End If
    End Sub


    Private Sub cboChoixSources_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChoixSources.SelectedIndexChanged
        If cboChoixSources.Text = "" Or cboChoixSources.Text = "---" Then Exit Sub
        ' The all-sources entry replaces the list with every source from the file, and an ordinary
        ' entry is added once. The separator and empty text were already ignored above.
        If cboChoixSources.Text <> "كل المصادر" Then
            If Not lbxSources.Items.Contains(cboChoixSources.Text) Then lbxSources.Items.Add(cboChoixSources.Text)
        Else
            lbxSources.Items.Clear()
            FileOpen(1, "C:\WINDOWS\xfim16\fimsources.txt", OpenMode.Input)
            While Not EOF(1)
                lbxSources.Items.Add(LineInput(1))
            End While
            FileClose(1)
        End If
    End Sub



    Private Sub cboChoixMin_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChoixMin.SelectedIndexChanged
        If cboChoixMin.Text = "" Then
        Else
            tbxMin.Visible = True
            tbxIla.Visible = True
            lblMin2.Visible = True
            lblIla2.Visible = True
            ' Picking a start year sets both bounds to that year and shows the range boxes, so a
            ' single year is the default range.
            cboChoixIla.Text = cboChoixMin.Text
            tbxMin.Text = cboChoixMin.Text
            tbxIla.Text = cboChoixMin.Text
            If tbxMin.Text < tbxIla.Text Then tbxIla.Text = ""
        End If
    End Sub

    Private Sub cboChoixIla_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChoixIla.SelectedIndexChanged
        If cboChoixMin.Text = "" Or tbxMin.Text = "" Then Exit Sub

        If Not cboChoixIla.Text = "" Then
            ' The end year is taken only when it is numerically at or after the start year. With
            ' start 2010 and a chosen end of 2008, tbxIla keeps its earlier value.
            If Val(cboChoixMin.Text) <= Val(cboChoixIla.Text) Then tbxIla.Text = cboChoixIla.Text
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking either year box clears both, removing the year range.
    ''' </summary>
    Private Sub tbxIla_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbxIla.DoubleClick
        tbxMin.Text = ""
        tbxIla.Text = ""
    End Sub
    Private Sub tbxMin_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbxMin.DoubleClick
        tbxMin.Text = ""
        tbxIla.Text = ""
    End Sub
    Private Sub lbxSources_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxSources.DoubleClick
        lbxSources.Items.Remove(lbxSources.SelectedItem)
    End Sub
    Private Sub lbxSujets_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbxSujets.DoubleClick
        lbxSujets.Items.Remove(lbxSujets.SelectedItem)
    End Sub

    Private Sub btnBahs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBahs.Click
        If lbxSujets.Items.Count = 0 Then
            MsgBox("الرجاء إختيار موضوع على الأقل", MsgBoxStyle.MsgBoxRight)
            Exit Sub
        End If
        Dim i As Integer
        Dim j As Integer

        ' With no source chosen, a fixed list of six sources is used and nombreDeSources is set to
        ' match it, 6.
        If lbxSources.Items.Count = 0 Then
            mySourcesCR = "@" & jocrypt("النشرة القضائية") & "@" & jocrypt("العدل") & "@" & jocrypt("مجموعة باز") & "@" & jocrypt("مجموعة اجتهادات حاتم") & "@" & jocrypt("المرجع كساندر") & "@" & jocrypt("القرارات الكبرى") & "@"
            mySources = "@" & "النشرة القضائية" & "@" & "العدل" & "@" & "مجموعة باز" & "@" & "مجموعة اجتهادات حاتم" & "@" & "المرجع كساندر" & "@" & "القرارات الكبرى" & "@"
        Else
            mySourcesCR = "@"
            mySources = "@"
            For i = 0 To lbxSources.Items.Count - 1
                Dim FullStrr As String
                FullStrr = lbxSources.Items(i).ToString
                mySourcesCR = mySourcesCR & jocrypt(FullStrr) & "@"
                mySources = mySources & FullStrr & "@"
            Next
        End If
        ' Each subject is wrapped in "@" on both sides, so two subjects a and b give "@a@b@".
        ' Form2 works from these shared strings.
        MySujetsCR = "@"
        mySujets = "@"
        For j = 0 To lbxSujets.Items.Count - 1
            Dim FullStr As String
            FullStr = lbxSujets.Items(j).ToString
            MySujetsCR = MySujetsCR & jocrypt(FullStr) & "@"
            mySujets = mySujets & FullStr & "@"
        Next

        ' The years are copied from the text boxes even when empty, so an empty range is passed on
        ' as empty strings.
        anneeDepart = tbxMin.Text
        anneeArrivee = tbxIla.Text

        anneeDepartCR = jocrypt(tbxMin.Text)
        anneeArriveeCR = jocrypt(tbxIla.Text)

        If lbxSources.Items.Count = 0 Then nombreDeSources = 6 Else nombreDeSources = lbxSources.Items.Count

        Dim newDate As New Form2
        Me.Hide()
        newDate.Show()
        ' AddadGlobal is reset before RemplissageMomFiles is called on the new Form2.
        AddadGlobal = 0
        newDate.RemplissageMomFiles()
    End Sub

    Private Sub cboChoixIla_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChoixIla.Leave
        ' A chosen end year is cleared when no start year was picked.
        If cboChoixMin.Text = "" Then cboChoixIla.Text = ""
    End Sub

    Private Sub btnMussaed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMussaed.Click
        Dim fi As New FormHelp
        Me.Hide()
        fi.Show()
    End Sub

    Private Sub lblTitre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitre.Click

    End Sub

    Private Sub btnMuhtawayat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMuhtawayat.Click
        Dim fc As New FormContents
        Me.Hide()
        fc.Show()
    End Sub

    Private Sub cboChoixSujets_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChoixSujets.TextChanged

    End Sub


    Private Sub lblMawadih_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMawadih.DoubleClick
        ' This toggles the ForceArabic flag that both KeyPress handlers read.
        If ForceArabic = True Then ForceArabic = False Else ForceArabic = True
    End Sub


    '///
    Public Sub ListeSujetsMulhaqPapier()
        Dim compteur As Integer
        Dim FileKaram As String
        Dim AllFiles() As String
        Dim ligneeCR As String
        Dim indexDotMom As Integer
        Dim Text As String
        Dim NewStr As String

        Dim pathFile As String = "C:\Users\user1\Desktop\Files pour FP\sujets m9.txt"

        AllFiles = System.IO.Directory.GetFiles("C:\Users\user1\Desktop\Files pour FP\Output Final")
        FileOpen(1, pathFile, OpenMode.Append)

        For Each FileKaram In AllFiles
            indexDotMom = FileKaram.LastIndexOf("\")
            ' The name is the text after the last backslash, so "...\Output Final\x.idr" becomes
            ' "x" once ".idr" is removed.
            ligneeCR = Microsoft.VisualBasic.Right(FileKaram, FileKaram.Length - indexDotMom - 1)
            ligneeCR = ligneeCR.Replace(".idr", "")
            PrintLine(1, ligneeCR)
            compteur += 1
        Next
        FileClose(1)

        MsgBox(compteur.ToString)
    End Sub


    Private Sub btnTypeBahs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTypeBahs.Click
        ' The button's own text records which screen is showing, and each click swaps both the
        ' text and the set of visible controls.
        If btnTypeBahs.Text = "بحث تفصيلي" Then
            btnTypeBahs.Text = "بحث عادي"
            ShowScreenTafsili()
        ElseIf btnTypeBahs.Text = "بحث عادي" Then
            btnTypeBahs.Text = "بحث تفصيلي"
            ShowScreenAadi()
        End If
    End Sub
    ''' <summary>
    ''' The simple screen shows only the typed filter and the subject box, hiding every
    ''' detailed-search control.
    ''' </summary>
    Public Sub ShowScreenAadi()
        cboChoixIla.Hide()
        cboChoixMin.Hide()
        cboChoixSources.Hide()
        cboChoixSujets.Hide()

        lblIla.Hide()
        lblIla2.Hide()
        lblMassader.Hide()
        lblMawadih.Hide()
        lblMin.Hide()
        lblMin2.Hide()
        lblSanawat.Hide()
        lbxSources.Hide()
        lbxSujets.Hide()
        tbxMin.Hide()
        tbxIla.Hide()
        btnBahs.Hide()

        tbxChoixSujet.Show()
        rtbxSujets.Show()
        Label4.Show()
    End Sub
    ''' <summary>
    ''' The detailed screen also clears all picker texts and both lists, so switching to it always
    ''' starts from an empty selection.
    ''' </summary>
    Public Sub ShowScreenTafsili()
        cboChoixIla.Show()
        cboChoixIla.Text = ""
        cboChoixMin.Show()
        cboChoixMin.Text = ""
        cboChoixSources.Show()
        cboChoixSources.Text = ""
        cboChoixSujets.Show()
        cboChoixSujets.Text = ""
        lblIla.Show()
        lblMassader.Show()
        lblMawadih.Show()
        lblMin.Show()
        lblSanawat.Show()
        lbxSources.Show()
        lbxSources.Items.Clear()
        lbxSujets.Show()
        lbxSujets.Items.Clear()

        btnBahs.Show()
        btnBahs.Enabled = True

        tbxChoixSujet.Hide()
        rtbxSujets.Hide()
        Label4.Hide()
    End Sub

    ''' <summary>
    ''' A click selects the whole clicked line of the subject box, copies it to the filter box, adds
    ''' it to the subject list and searches at once.
    ''' </summary>
    Private Sub rtbxSujets_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtbxSujets.MouseUp
        Try
            Dim rtb = CType(sender, RichTextBox)
            Dim index = rtb.GetCharIndexFromPosition(e.Location)
            Dim line = rtb.GetLineFromCharIndex(index)
            Dim start = rtb.GetFirstCharIndexFromLine(line)
            Dim finish

            ' For every line but the last, the end is one character before the next line's start.
            ' The last line runs to the end of the text.
            If line < rtb.Lines.Length - 1 Then
                finish = rtb.GetFirstCharIndexFromLine(line + 1) - 1
            Else
                finish = rtb.Text.Length
            End If

            rtb.SelectionStart = start
            rtb.SelectionLength = finish - start
            ' A line break kept as CR LF leaves its CR in the selection.
            If rtb.SelectedText.EndsWith(vbCr) Then rtb.SelectionLength -= 1

            tbxChoixSujet.Text = rtb.SelectedText

            ' This path adds to lbxSujets without the six-item limit or the duplicate check used
            ' by the combo handler.
            lbxSujets.Items.Add(rtb.SelectedText)
            btnBahs_Click(sender, e)

        Catch ex As Exception
            EmailToMyGmail(CodeClient & "-" & RegisteredOwner & "-" & "ERR FE rtbxSujets_MouseUp", ex.ToString & vbCrLf & vbCrLf & WinVersion)
        End Try
    End Sub

    ''' <summary>
    ''' Entering the filter box clears it and reloads the full subject list.
    ''' </summary>
    Private Sub tbxChoixSujet_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbxChoixSujet.Enter
        Try
            tbxChoixSujet.Text = ""
            rtbxSujets.LoadFile("C:\WINDOWS\xfim16\fimsujets.txt", RichTextBoxStreamType.PlainText)
            rtbxSujets.Refresh()
        Catch ex As Exception
            EmailToMyGmail(CodeClient & "-" & RegisteredOwner & "-" & "ERR FE tbxChoixSujet_Enter", ex.ToString & vbCrLf & vbCrLf & WinVersion)
        End Try
    End Sub
    '++///////////////////////////////
    Private Sub tbxChoixSujet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbxChoixSujet.KeyPress
        If ForceArabic = True Then
            e.KeyChar = LatinToArabic(e.KeyChar)
        End If
    End Sub

    Private Sub tbxChoixSujet_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbxChoixSujet.KeyUp
        Try
            If tbxChoixSujet.Text = "" Then
                rtbxSujets.LoadFile("C:\WINDOWS\xfim16\fimsujets.txt", RichTextBoxStreamType.PlainText)
                rtbxSujets.Refresh()
            ElseIf tbxChoixSujet.Text.Length <= 1 Or tbxChoixSujet.Text = "لا" Or tbxChoixSujet.Text = "ال" Or tbxChoixSujet.Text = "ار" Or tbxChoixSujet.Text = "اس" Then
            Else
                WordSearchInSujets()
            End If
        Catch ex As Exception
            EmailToMyGmail(CodeClient & "-" & RegisteredOwner & "-" & "ERR FE tbxChoixSujet_KeyUp", ex.ToString & vbCrLf & vbCrLf & WinVersion)
        End Try
    End Sub

    Private Sub Form1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Searches for a line start whose first character's code is a fixed base plus the day of
        ' the month, then scrolls the caret there.
        rtbxSujets.Find(vbCr & ChrW(1575 + Val(Now.Day)))
        rtbxSujets.ScrollToCaret()
    End Sub
    '//////////////////////

    Public Sub VerifIntegriteDonnesCassandre()
        Dim compteur As Integer

        Dim ze4montAvant As String
        Dim ze4montApres As String
        Dim zeSujet As String
        Dim zeSource As String
        Dim zeAnnee As String

        Dim pathFileCurrent As String = "C:\Users\user1\Desktop\FE 2012-2014\C 2012-2014.idr"

        FileOpen(1, pathFileCurrent, OpenMode.Input)
        While Not EOF(1)
            ze4montApres = LineInput(1)
            zeSource = LineInput(1)
            ze4montAvant = LineInput(1)
            zeSujet = LineInput(1)
            zeAnnee = LineInput(1)

            If zeSource <> "المرجع كساندر" Then
                MsgBox(zeSource)
            End If

            compteur += 1
        End While
        FileClose(1)
        MsgBox(compteur.ToString)
    End Sub
    ''' <summary>
    ''' Counts the four-line records in one file. A file that does not hold whole records raises an
    ''' error from LineInput.
    ''' </summary>
    Public Sub VerifIntegriteDonnesAdlouBaz()
        Dim compteur As Integer

        Dim ze4montAvant As String
        Dim ze4montApres As String
        Dim zeSujet As String
        Dim zeSource As String
        Dim zeAnnee As String

        Dim pathFileCurrent As String = "C:\Users\user1\Desktop\FE 2012-2014\B 2012-2013.txt"

        FileOpen(1, pathFileCurrent, OpenMode.Input)
        While Not EOF(1)

            ze4montAvant = LineInput(1)
            zeSujet = LineInput(1)
            zeSource = LineInput(1)
            zeAnnee = LineInput(1)
            compteur += 1

        End While
        FileClose(1)
        MsgBox(compteur.ToString)
    End Sub


    ''' <summary>
    ''' Downloads an announcement file from the primary server, path given by annonce, into the temp
    ''' folder with a 10-second timeout, then shows its text with styling on the shared fd form.
    ''' </summary>
    Public Sub RemplAnnonceInSplahScreen(ByVal annonce As String)
        'Downloading latest RFF announcement :
        Dim repTempo As String = My.Computer.FileSystem.SpecialDirectories.Temp

        Dim pathFileAnnonceCurrent As String
        Dim ligneeCR As String
        Dim TexteCentre As String
        Dim TexteSurJaune As String
        Dim TexteSurTurquoise As String
        Dim Direction As String
        Dim TexteEnRouge As String

        Try
            My.Computer.Network.DownloadFile("http://www.primary.example" & annonce, repTempo & "/CurrentAnnoncePourSplash.txt", "", "", False, 10000, True)
            fd.Refresh()
            pathFileAnnonceCurrent = repTempo & "/CurrentAnnoncePourSplash.txt"
            If System.IO.File.Exists(pathFileAnnonceCurrent) Then
                FileOpen(1, pathFileAnnonceCurrent, OpenMode.Input)
                ' The first six lines are settings: direction ("L" means left-to-right, anything
                ' else right-to-left), text to mark yellow, text to mark turquoise, text to colour
                ' red, text to centre, and a sixth flag line. Every line after them is body text.
                Direction = LineInput(1)
                TexteSurJaune = LineInput(1)
                TexteSurTurquoise = LineInput(1)
                TexteEnRouge = LineInput(1)
                TexteCentre = LineInput(1)
                ligneeCR = LineInput(1)

                While Not EOF(1)
                    fd.rtbxAnnonceCurrent.Text = fd.rtbxAnnonceCurrent.Text & LineInput(1) & vbCrLf
                    fd.Refresh()
                End While
                FileClose(1)
                fd.Refresh()

                If Direction = "L" Then
                    fd.rtbxAnnonceCurrent.RightToLeft = RightToLeft.No
                Else
                    fd.rtbxAnnonceCurrent.RightToLeft = RightToLeft.Yes
                End If

                ' Each styled text is looked up from position 0, so only its first occurrence is
                ' styled, and an empty setting is skipped.
                If TexteSurJaune <> "" Then
                    fd.rtbxAnnonceCurrent.Find(TexteSurJaune, 0, RichTextBoxFinds.None)
                    fd.rtbxAnnonceCurrent.SelectionBackColor = Color.Yellow
                End If
                If TexteSurTurquoise <> "" Then
                    fd.rtbxAnnonceCurrent.Find(TexteSurTurquoise, 0, RichTextBoxFinds.None)
                    fd.rtbxAnnonceCurrent.SelectionBackColor = Color.PaleTurquoise
                End If
                If TexteEnRouge <> "" Then
                    fd.rtbxAnnonceCurrent.Find(TexteEnRouge, 0, RichTextBoxFinds.None)
                    fd.rtbxAnnonceCurrent.SelectionColor = Color.DarkRed
                End If
                ' Centring is skipped when the sixth line is "Open web link".
                If TexteCentre <> "" AndAlso ligneeCR <> "Open web link" Then
                    fd.rtbxAnnonceCurrent.Find(TexteCentre, 0, RichTextBoxFinds.None)
                    fd.rtbxAnnonceCurrent.SelectionAlignment = HorizontalAlignment.Center
                End If
                fd.rtbxAnnonceCurrent.Refresh()
                fd.rtbxAnnonceCurrent.Focus()
            End If

        Catch ex As Exception
            ' It's OK if the file doesn't exist, or holds fewer lines than the six read first.
            FileClose(1)
        End Try

    End Sub

    ''' <summary>
    ''' Sends a subscription request by e-mail with CodeClient in the subject. Answers shorter than
    ''' 5 characters, including a cancelled prompt, send nothing.
    ''' </summary>
    Private Sub btnAbonnement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAbonnement.Click
        Dim reply = InputBox("الرجاء تسجيل الأسم ورقم الهاتف", "الإشتراك", "")
        If Not reply = "" And reply.Length >= 5 Then
            Me.Cursor = Cursors.WaitCursor
            EmailToMyGmail("DEMANDE ABO F de " & CodeClient, reply)
            Me.Cursor = Cursors.Default
            MsgBox("شكرا: سنتصل بكم خلال ثلاثة أيام.")
        End If
    End Sub

End Class
