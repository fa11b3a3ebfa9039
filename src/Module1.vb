' Gathers helpers for a desktop tool. They fetch a page image by year and page number into a
' form's picture box, convert folder trees of images to GIF, and read per-product values from
' fixed-line text files. They also delete numbered scratch files, remap Latin keystrokes to Arabic
' letters, and batch-process record files. In those record files each record is a fixed block of
' lines whose first line is the subject key. The record routines use fixed VB file numbers, so
' number 5 must be free when IsInSujets or CreerListeSujetsDecomptes opens it. GetImageFromServer
' reports a failed download only through the module-level ERRpageNonTrouvee flag.
Imports System.Threading
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing
Imports System.Management

Module Module1


    Public Sub GetImageFromServer(ByVal annee As String, ByVal page As String)
        Dim GIFpath As String = "http://www.images.example/ndocsprfe/" & annee & "/" & page & ".gif"
        ' Year and page are joined with no separator, so annee "2012" and page "15" give a temp
        ' file named "201215.gif".
        Dim myGif As String = My.Computer.FileSystem.SpecialDirectories.Temp & "/" & annee & page & ".gif"
        'MyGif est là où ton fichier sera temporairement stocké sur ton disque dur
        ' c'est un dossier temporaire, donc setu sera vite effacee
        ERRpageNonTrouvee = False
        ' Any download exception, such as a missing page or a network error, is swallowed here and
        ' only raises ERRpageNonTrouvee; callers must check that flag after the call.
        Try
            My.Computer.Network.DownloadFile(GIFpath, myGif)
        Catch ex As Exception
            ERRpageNonTrouvee = True
        End Try


        ' The existence check is what keeps a failed download from reaching the form; the temp
        ' copy is removed right after it is loaded.
        If File.Exists(myGif) Then
            frmFullTextN.Show()
            frmFullTextN.PictureBox1.Load(myGif)
            File.Delete(myGif)
        End If

    End Sub

    ''' <summary>
    ''' Recursive and untyped, so it returns an Object holding a String array of every subdirectory
    ''' path below directory, depth-first. Only files inside those subdirectories are converted,
    ''' never files directly in directory itself. Every file is opened as an image whatever its
    ''' extension. Image.Save needs the destination folder to exist already.
    ''' </summary>
    Public Function TransformJpgIntoGif(ByVal directory As String) 'only one parameter (selon rencontre possible de de child)
        Dim di As New IO.DirectoryInfo(directory)
        Dim diar1 As IO.DirectoryInfo() = di.GetDirectories
        Dim dra As IO.DirectoryInfo
        Dim rra As IO.FileInfo
        Dim FolderList() As String
        ' ReDim to -1 gives a zero-length array, so the first ReDim Preserve to Length adds
        ' exactly one slot.
        ReDim FolderList(-1)
        Dim myf As String
        Dim myfGIF As String
        Dim IMG As Image
        Dim newCount As Integer
        For Each dra In diar1
            ReDim Preserve FolderList(FolderList.Length)
            FolderList(FolderList.Length - 1) = dra.FullName
            Dim ar As IO.FileInfo() = dra.GetFiles
            For Each rra In ar
                myf = rra.FullName
                ' Both Replace calls hit every match in the full path, jpg in any case, so
                ' "Initial" anywhere in the path sends the GIF to a parallel "Final" tree.
                myfGIF = Replace(myf, "jpg", "gif", Compare:=CompareMethod.Text)
                myfGIF = myfGIF.Replace("Initial", "Final")
                IMG = Image.FromFile(myf)
                IMG.Save(myfGIF, System.Drawing.Imaging.ImageFormat.Gif)
                IMG.Dispose()
                newCount += 1
            Next
            ' The recursive call converts the deeper levels and returns their paths, which are
            ' appended after this subdirectory's own entry.
            For Each FolderItem As String In TransformJpgIntoGif(dra.FullName)
                ReDim Preserve FolderList(FolderList.Length)
                FolderList(FolderList.Length - 1) = FolderItem
            Next

        Next
        ' newCount is local, so each call, including every recursive one, shows its own box
        ' counting only the files in its direct subdirectories.
        MsgBox(newCount.ToString & " files were compressed and put in folder Desktop/Final")
        Return FolderList
    End Function

    Public Function GetRqmcmptr(ByVal prod As String) As String

        Dim rq As String
        Dim FSO, textFile
        FSO = CreateObject("Scripting.FileSystemObject")
        If FSO.fileexists("C:\WINDOWS\rqmcmptr.txt") Then
            textFile = FSO.OpenTextFile("C:\WINDOWS\rqmcmptr.txt", 1)
            Dim C1, D1, FE2, MANAL, B1, UMAM
            C1 = textFile.readline
            D1 = textFile.readline
            FE2 = textFile.readline
            MANAL = textFile.readline
            UMAM = textFile.readline
            B1 = textFile.readline
            If prod = "C1" Then rq = C1
            If prod = "D1" Then rq = D1
            If prod = "FE2" Then rq = FE2
            If prod = "Manal" Then rq = MANAL
            If prod = "Umam" Then rq = UMAM
            If prod = "MB" Then rq = B1
            textFile.Close()
        End If
        Return rq

    End Function

    Public Function GetSjlmfth(ByVal prod As String)
        Dim rq
        Dim FSO, textFile
        FSO = CreateObject("Scripting.FileSystemObject")
        If FSO.fileexists("C:\WINDOWS\sjlmfth.txt") Then
            textFile = FSO.OpenTextFile("C:\WINDOWS\sjlmfth.txt", 1)
            Dim C1, D1, FE2, MANAL, B1, UMAM, FE2crt, C1crt, Manalcrt
            C1 = textFile.readline
            C1crt = textFile.readline
            D1 = textFile.readline
            FE2 = textFile.readline
            FE2crt = textFile.readline
            MANAL = textFile.readline
            Manalcrt = textFile.readline
            UMAM = textFile.readline
            B1 = textFile.readline
            If prod = "C1" Then rq = C1
            If prod = "C1crt" Then rq = C1crt
            If prod = "D1" Then rq = D1
            If prod = "FE2" Then rq = FE2
            If prod = "FE2crt" Then rq = FE2crt
            If prod = "Manal" Then rq = MANAL
            If prod = "Manalcrt" Then rq = Manalcrt
            If prod = "Umam" Then rq = UMAM
            If prod = "Mub" Then rq = B1
            textFile.Close()
        End If
        Return rq
    End Function

    ''' <summary>
    ''' The bounds are inclusive, so (1, 2) checks fourteen paths, seven name variants per index. A
    ''' start greater than the end deletes nothing.
    ''' </summary>
    Public Sub ClearMomFiles(ByVal chiffreDepart As Short, ByVal nombre As Short)
        Dim FICHIER1 As String
        Dim FICHIER1bis As String
        Dim FICHIER2 As String
        Dim FICHIER3 As String
        Dim FICHIER4 As String
        Dim FICHIER5 As String
        Dim FICHIER6 As String
        Dim i As Integer
        For i = chiffreDepart To nombre
            FICHIER4 = "C:\WINDOWS\momijtidemM" & i.ToString & ".txt"
            FICHIER1bis = "C:\WINDOWS\momijtidemMbis" & i.ToString & ".txt"
            FICHIER2 = "C:\WINDOWS\momijtidemN" & i.ToString & ".txt"
            FICHIER1 = "C:\WINDOWS\momijtidemA" & i.ToString & ".txt"
            FICHIER5 = "C:\WINDOWS\momijtidemH" & i.ToString & ".txt"
            FICHIER3 = "C:\WINDOWS\momijtidemB" & i.ToString & ".txt"
            FICHIER6 = "C:\WINDOWS\momijtidemQ" & i.ToString & ".txt"
            If File.Exists(FICHIER4) Then
                File.Delete(FICHIER4)
            End If
            If File.Exists(FICHIER1bis) Then
                File.Delete(FICHIER1bis)
            End If
            If File.Exists(FICHIER2) Then
                File.Delete(FICHIER2)
            End If
            If File.Exists(FICHIER1) Then
                File.Delete(FICHIER1)
            End If
            If File.Exists(FICHIER5) Then
                File.Delete(FICHIER5)
            End If
            If File.Exists(FICHIER3) Then
                File.Delete(FICHIER3)
            End If
            If File.Exists(FICHIER6) Then
                File.Delete(FICHIER6)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Maps by position: the index of ch in a Latin row picks the character at the same index in
    ''' the matching Arabic row. Mid returns the rest of the string, and the conversion to Char
    ''' keeps its first character. For example, "H" is at 18 and takes the 18th character of the
    ''' upper-case row, which is the only position where the two Arabic rows differ.
    ''' </summary>
    Public Function LatinToArabic(ByVal ch As Char) As Char
        Dim tmp As Integer
        tmp = InStr("QWERTYUIOP{}ASDFGHJKL:ZXCVNM<>?~", ch)
        Dim tmp2 As Integer
        tmp2 = InStr("qwertyuiop[]asdfghjkl;zxcvnm,./`", ch)
        If tmp > 0 Then
            LatinToArabic = Mid("ضصثقفغعهخحجدشسيبلأتنمكئءؤرىةوزظذ", tmp)
        ElseIf tmp2 > 0 Then
            LatinToArabic = Mid("ضصثقفغعهخحجدشسيبلاتنمكئءؤرىةوزظذ", tmp2)
        ElseIf ch = """" Or ch = "'" Then
            LatinToArabic = "ط"
        ElseIf ch = "B" Or ch = "b" Then
            ' "B" and "b" appear in neither Latin row. This branch types two characters into the
            ' focused control and leaves the return at its default Char value, Chr(0).
            SendKeys.Send("لا")
        Else
            LatinToArabic = ch
        End If

    End Function

    ''' <summary>
    ''' For each subject line, A.txt, B.txt and M.txt are reopened and scanned in full, because each
    ''' scan reads to EOF. A and B records are four lines and M records five. A record counts when
    ''' its first line equals the subject, and one tab-separated row per subject is appended.
    ''' </summary>
    Public Sub CreerListeSujetsDecomptes()
        FileOpen(2, "C:\Users\UserA\Desktop\mom\ListeME14SujetsDecomptes.txt", OpenMode.Append)
        FileOpen(1, "C:\Users\UserA\Desktop\mom\FE14sujets.txt", OpenMode.Input)
        Dim nA As Integer
        Dim nB As Integer
        Dim nM As Integer
        Dim aaa As String
        Dim bbb As String
        Dim ccc As String
        Dim nnn As Integer
        Dim mmm As String
        Dim nnn1 As String
        Dim nnn2 As String
        ' The output is opened in Append mode, so each run adds another header and block of rows.
        PrintLine(2, "SUJET" & vbTab & "A" & vbTab & "B" & vbTab & "M")
        Do While Not EOF(1)
            mmm = LineInput(1)
            nnn = nnn + 1
            FileOpen(5, "C:\Users\UserA\Desktop\mom\A.txt", OpenMode.Input)
            FileOpen(6, "C:\Users\UserA\Desktop\mom\B.txt", OpenMode.Input)
            FileOpen(7, "C:\Users\UserA\Desktop\mom\M.txt", OpenMode.Input)
            nA = 0
            Do While Not EOF(5)
                nnn2 = LineInput(5)
                bbb = LineInput(5)
                nnn1 = LineInput(5)
                aaa = LineInput(5)
                If nnn2 = mmm Then
                    nA = nA + 1
                End If
            Loop
            Form1.lblTitre.Text = "A: " & nnn.ToString
            Form1.lblTitre.Refresh()

            nB = 0
            Do While Not EOF(6)
                nnn2 = LineInput(6)
                bbb = LineInput(6)
                nnn1 = LineInput(6)
                aaa = LineInput(6)
                If nnn2 = mmm Then
                    nB = nB + 1
                End If
            Loop
            Form1.lblTitre.Text = "B: " & nnn.ToString
            Form1.lblTitre.Refresh()
            nM = 0
            Do While Not EOF(7)
                nnn2 = LineInput(7)
                bbb = LineInput(7)
                nnn1 = LineInput(7)
                aaa = LineInput(7)
                ccc = LineInput(7)
                If nnn2 = mmm Then
                    nM = nM + 1
                End If

            Loop
            Form1.lblTitre.Text = "M: " & nnn.ToString
            Form1.lblTitre.Refresh()

            FileClose(5)
            FileClose(6)
            FileClose(7)
            PrintLine(2, mmm & vbTab & nA.ToString & vbTab & nB.ToString & vbTab & nM.ToString)
        Loop


        FileClose(1)
        FileClose(2)
        MsgBox(nnn.ToString)

    End Sub

    ''' <summary>
    ''' Copies five-line records from M.txt unchanged except that the fourth line gets a "- "
    ''' prefix. The output is appended, and the final box shows the record count.
    ''' </summary>
    Public Sub AjouterTiretsAuBoldCassandre()
        FileOpen(1, "C:\Users\UserA\Desktop\mom\M.txt", OpenMode.Input)
        FileOpen(4, "C:\Users\UserA\Desktop\mom\MavecTIRETS.txt", OpenMode.Append)

        Dim bbb As String
        Dim nnn As Integer
        Dim aaa As String
        Dim ccc As String
        Dim nnn1 As String
        Dim nnn2 As String
        Do While Not EOF(1)
            nnn2 = LineInput(1)
            bbb = LineInput(1)
            nnn1 = LineInput(1)
            aaa = LineInput(1)
            ccc = LineInput(1)
            nnn = nnn + 1
            PrintLine(4, nnn2)
            PrintLine(4, bbb)
            PrintLine(4, nnn1)
            PrintLine(4, "- " & aaa)
            PrintLine(4, ccc)

        Loop


        FileClose(1)
        FileClose(4)
        MsgBox(nnn.ToString)
    End Sub

    ''' <summary>
    ''' Reads five-line records and copies whole those whose first line appears in the subject list.
    ''' Because IsInSujets reopens that list for every record, the cost grows with records times
    ''' list length.
    ''' </summary>
    Public Sub FilterSelonListeSujets()
        FileOpen(1, "C:\Users\UserB\Desktop\Files pour FP\Data avant filtrage des moins cinq\ME pour me08 UNFILTERED.txt", OpenMode.Input)
        FileOpen(4, "C:\Users\UserB\Desktop\Files pour FP\Data avant filtrage des moins cinq\ME pour me08 POSTPONED.txt", OpenMode.Append)

        Dim bbb As String
        Dim nnn As Integer
        Dim aaa As String
        Dim ccc As String
        Dim mmm As String
        Dim nnn1 As String
        Dim IsIn As Integer
        Do While Not EOF(1)
            mmm = LineInput(1)
            bbb = LineInput(1)
            nnn1 = LineInput(1)
            aaa = LineInput(1)
            ccc = LineInput(1)
            nnn = nnn + 1
            If IsInSujets(mmm) Then
                IsIn = IsIn + 1
                PrintLine(4, mmm)
                PrintLine(4, bbb)
                PrintLine(4, nnn1)
                PrintLine(4, aaa)
                PrintLine(4, ccc)
                Form1.lblTitre.Text = IsIn.ToString
                Form1.lblTitre.Refresh()
            End If

        Loop


        FileClose(1)
        FileClose(4)
        MsgBox("transfere " & IsIn.ToString & " de " & nnn.ToString)
    End Sub

    ''' <summary>
    ''' Exact, case-sensitive line comparison, stopping at the first match. The list file is closed
    ''' before returning, so file number 5 is free again for the next call.
    ''' </summary>
    Public Function IsInSujets(ByVal kwa As String) As Boolean
        FileOpen(5, "C:\Users\UserB\Desktop\Files pour FP\sujets me08 postponed (- de 5).txt", OpenMode.Input)
        Dim sj As String
        Dim IsExists As Boolean
        Do While Not EOF(5)
            sj = LineInput(5)
            If sj = kwa Then
                IsExists = True
                Exit Do
            End If
        Loop
        FileClose(5)
        Return IsExists

    End Function

    Public Sub RestrictCopyingToOneParagraph()

        ' Any clipboard failure is silently skipped by Resume Next.
        On Error Resume Next
        Dim str As String = Clipboard.GetText
        ' Only multi-line text is touched. For "abc" & vbCrLf & "def", indexCRLF is 3 and the
        ' clipboard ends up holding "abc".
        If str Like ("*" & vbCrLf & "*") Then
            Clipboard.Clear()
            str = Replace(str, " عن ", " عن  ")
            str = Replace(str, " على ", " على  ")
            Dim indexCRLF As Integer
            indexCRLF = str.IndexOf(vbCrLf)
            ' When the text starts with a line break the index is 0, so the clipboard stays
            ' cleared and nothing is put back.
            If indexCRLF > 0 Then
                Clipboard.SetText(Microsoft.VisualBasic.Left(str, indexCRLF))
            End If
        End If
    End Sub

    Public mySources As String
    Public mySourcesCR As String
    Public mySujets As String
    Public MySujetsCR As String

    Public anneeDepart As String
    Public anneeArrivee As String
    Public anneeDepartCR As String
    Public anneeArriveeCR As String
    Public nombreDeSources As Integer
    Public nombreBahsDimn As Integer
    Public niveauBahsDimn As Integer
    ' ajouté  juin 2012
    Public aThread As Thread
    Public stopEvents As Boolean
    Public HibasNum As String = "420543"
    Public collDebutFinEtNumero As New ArrayList
    Public collSumFileC As New ArrayList
    Public compteur As Short
    Public ABC As String
    Public xyz As String
    Public AddadGlobal As Integer
    Public WinVersion As String
    Public TotChars As Integer
    Public isAboc As Boolean ' pour BahsDimn
    Public itemInColl As String ' pour BahsDimn
    Public CurrentPageN As Integer      ' pour cadre selsula
    Public MinimumPageN As Integer   ' pour minimum linéaire
    Public CurrentYear As String
    ''' <summary>
    ''' Set by GetImageFromServer at each call: False before the download, True when the download
    ''' throws.
    ''' </summary>
    Public ERRpageNonTrouvee As Boolean
    Public isAboZ As Boolean
End Module
