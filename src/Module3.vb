Imports System.Management
Imports System.IO
Imports System.Security.Cryptography
Module Module3
    Public heureOuverture As DateTime
    Public HeureFermeture As DateTime
    Public RegisteredOwner As String
    Public NomClient As String
    Public VersionF As String
    Public isAboT As Boolean
    Public isUpdatedT As Boolean
    Public ActiveSite As String
    Public fileMadroub As String
    Public ForceArabic As Boolean = True
    Public miamPourDisplayWhileSearching As New ArrayList
    Public collDeclinaisons As New ArrayList
    Public fd As New frmDownload
    Sub EmailToMyGmail(ByVal sujet As String, ByVal body As String)

        If CodeClient = "" Then Exit Sub

        Dim login As String = ""
        Dim password As String = ""
        Dim recipient As String = ""
        Dim wc As New System.Net.WebClient
        Dim mys As IO.Stream
        Dim mysr As IO.StreamReader
        Try
            mys = wc.OpenRead("http://www.vendor-main.example/TerzaSestaNonna.txt")
            mysr = New IO.StreamReader(mys, System.Text.Encoding.Default)
            mysr.ReadLine()
            mysr.ReadLine()
            login = mysr.ReadLine()
            mysr.ReadLine()
            mysr.ReadLine()
            password = mysr.ReadLine()
            mysr.ReadLine()
            mysr.ReadLine()
            recipient = mysr.ReadLine()
            mys.Close()
        Catch ex As Exception
            If Not mys Is Nothing Then mys.Close()

        End Try

        If password = "" Then
            Try
                mys = wc.OpenRead("http://www.vendor-mirror.example/TerzaSestaNonna.txt")
                mysr = New IO.StreamReader(mys, System.Text.Encoding.Default)
                mysr.ReadLine()
                mysr.ReadLine()
                login = mysr.ReadLine()
                mysr.ReadLine()
                mysr.ReadLine()
                password = mysr.ReadLine()
                mysr.ReadLine()
                mysr.ReadLine()
                recipient = mysr.ReadLine()

                mys.Close()
            Catch ex As Exception
                If Not mys Is Nothing Then mys.Close()

            End Try
        End If

        Try

            Dim sMail As New System.Net.Mail.MailMessage
            sMail.Subject = sujet
            sMail.To.Add(recipient)
            sMail.From = New System.Net.Mail.MailAddress("sales@vendor-mirror.example")
            sMail.Body = body
            Dim SmtpMail As New System.Net.Mail.SmtpClient("smtp.gmail.com")
            SmtpMail.EnableSsl = True
            Dim loginp As String
            loginp = login & "@gmail.com"
            SmtpMail.Credentials = New System.Net.NetworkCredential(loginp, password)
            SmtpMail.Port = 587
            SmtpMail.Send(sMail)

        Catch ex As Exception

        End Try

    End Sub

    Public Sub Logg(ByVal quoi As String)

        Try


            Dim ok As System.Net.WebClient
            ok = New System.Net.WebClient()

            ok.Credentials = New System.Net.NetworkCredential("<FTP_USER>", "<FTP_PASSWORD>")
            Dim st As String = ok.DownloadString("ftp://203.0.113.10/Logg2013sqq.txt")
            Dim total As String = st & vbCrLf & NomClient & " " & quoi

            Dim pathhh As String

            pathhh = My.Computer.FileSystem.SpecialDirectories.Temp & "/glbmskhidrmm.txt"


            FileOpen(5, pathhh, OpenMode.Output)

            Print(5, total)
            FileClose(5)
            ok.UploadFile("ftp://203.0.113.10/Logg2013sqq.txt", pathhh)

            If IO.File.Exists(pathhh) Then
                IO.File.Delete(pathhh)
            End If

        Catch ex As Exception
            EmailToMyGmail(CodeClient + "-" + RegisteredOwner + "-ERR F Logg", ex.ToString & vbCrLf & vbCrLf & WinVersion)

        End Try
    End Sub

    Public Function GetAnneeTahdith() As String

        FileOpen(1, "C:\WINDOWS\xfim16\fimanneetahdith.txt", OpenMode.Input)

        Dim ligne As String = LineInput(1)

        FileClose(1)

        Return ligne

    End Function

    Public Function DownloadFile(ByVal fileToDownload As String, ByVal downloadTo As String) As Integer


        Dim file As Short = FreeFile()
        Dim linesRead As Integer
        Dim hwrq As Net.HttpWebRequest
        Dim hwrs As Net.HttpWebResponse
        Try
            hwrq = Net.HttpWebRequest.Create(fileToDownload)
            hwrs = hwrq.GetResponse
            If hwrs.StatusCode = Net.HttpStatusCode.OK Then
                Dim receiveStream As IO.StreamReader = New IO.StreamReader(hwrs.GetResponseStream, System.Text.Encoding.Default)

                Dim linetext As String = receiveStream.ReadLine

                FileOpen(file, downloadTo, OpenMode.Append)


                While (Not linetext Is Nothing)
                    PrintLine(file, linetext)
                    linetext = receiveStream.ReadLine
                    linesRead += 1
                End While
                FileClose(file)

            End If


        Catch proc As Exception
            FileClose(file)
            fileMadroub = downloadTo

        Finally
            ' Always release the resources and close the connection
            If Not hwrs Is Nothing Then
                hwrs.Close()
                hwrs = Nothing
            End If
            DownloadFile = linesRead
        End Try
    End Function



    Public Function CheckConnection2(ByVal url As String) As Boolean
        Dim hwrq As Net.HttpWebRequest
        Dim hwrs As Net.HttpWebResponse
        Try

            hwrq = Net.HttpWebRequest.Create(url)
            hwrs = hwrq.GetResponse


            Return hwrs.StatusCode = Net.HttpStatusCode.OK
        Catch ex As Exception
            Return False
        Finally
            ' Always release the resources and close the connection
            If Not hwrs Is Nothing Then
                hwrs.Close()
                hwrs = Nothing
            End If

        End Try


    End Function
    Public Function DerEnvoi() As Short

        On Error Resume Next
        Dim fich As Integer
        Dim testis As String
        fich = FreeFile()
        FileOpen(fich, "C:\lldc\lldcreg.idr", OpenMode.Input)
        testis = LineInput(fich)
        testis = LineInput(fich)
        testis = LineInput(fich)
        testis = LineInput(fich)
        testis = LineInput(fich)
        testis = LineInput(fich)
        testis = LineInput(fich)
        testis = LineInput(fich)
        testis = LineInput(fich)
        testis = LineInput(fich)
        FileClose(fich)
        DerEnvoi = CShort(testis)

    End Function
End Module
