Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Module Module_CryptoTortania

    Private Enum CryptoAction
        ActionEncrypt = 1
        ActionDecrypt = 2
    End Enum

    Private fsInput As FileStream
    Private fsOutput As FileStream

    Public Sub EncryptFile(ByVal pKeypass As String, ByVal PfiletoEncrypt As String, ByVal POutputEncrypt As String)
        On Error Resume Next

        Dim bytKey() As Byte = CreateKey(pKeypass)
        Dim bytIV() As Byte = CreateIV(pKeypass)

        EncryptOrDecryptFile(PfiletoEncrypt, POutputEncrypt, bytKey, bytIV, CryptoAction.ActionEncrypt)


    End Sub

    Public Sub DecryptFile(ByVal pKeypass As String, ByVal PfiletoDecrypt As String, ByVal POutputDecrypt As String)
        On Error Resume Next

        Dim bytKey() As Byte = CreateKey(pKeypass)
        Dim bytIV() As Byte = CreateIV(pKeypass)

        EncryptOrDecryptFile(PfiletoDecrypt, POutputDecrypt, bytKey, bytIV, CryptoAction.ActionDecrypt)


    End Sub

    Private Function CreateKey(ByVal strPassword As String) As Byte()
        On Error Resume Next

        Dim bytSalt() As Byte = System.Text.Encoding.ASCII.GetBytes("salt")
        Dim objKeyGenerator As New PasswordDeriveBytes(strPassword, bytSalt)
        Dim bytCreatedKey() As Byte = objKeyGenerator.GetBytes(32)

        Return bytCreatedKey

    End Function
    Private Function CreateIV(ByVal strPassword As String) As Byte()
        On Error Resume Next

        Dim bytSalt() As Byte = System.Text.Encoding.ASCII.GetBytes("salt")
        Dim objKeyGenerator As New PasswordDeriveBytes(strPassword, bytSalt)
        Dim bytCreatedKey() As Byte = objKeyGenerator.GetBytes(16)

        Return bytCreatedKey

    End Function

    Private Sub EncryptOrDecryptFile(ByVal strInputFile As String, ByVal strOutputFile As String, ByVal bytKey() As Byte, ByVal bytIV() As Byte, ByVal Direction As CryptoAction)


        Try

            fsInput = New FileStream(strInputFile, FileMode.Open, FileAccess.Read)
            fsOutput = New FileStream(strOutputFile, FileMode.OpenOrCreate, FileAccess.Write)
            fsOutput.SetLength(0)


            Dim bytBuffer(4096) As Byte
            Dim lngBytesProcessed As Long = 0
            Dim lngFileLength As Long = fsInput.Length
            Dim intBytesInCurrentBlock As Integer

            Dim objCryptoStream As CryptoStream
            Dim objRijndaelManaged As RijndaelManaged = New RijndaelManaged

            Select Case Direction
                Case CryptoAction.ActionEncrypt
                    objCryptoStream = New CryptoStream(fsOutput, objRijndaelManaged.CreateEncryptor(bytKey, bytIV), CryptoStreamMode.Write)
                Case CryptoAction.ActionDecrypt
                    objCryptoStream = New CryptoStream(fsOutput, objRijndaelManaged.CreateDecryptor(bytKey, bytIV), CryptoStreamMode.Write)
            End Select

            While lngBytesProcessed < lngFileLength
                intBytesInCurrentBlock = fsInput.Read(bytBuffer, 0, 4096)
                objCryptoStream.Write(bytBuffer, 0, intBytesInCurrentBlock)
                lngBytesProcessed = lngBytesProcessed + intBytesInCurrentBlock
            End While

            objCryptoStream.Close()
            fsInput.Close()
            fsOutput.Close()

        Catch proc As Exception
            ' A wrong password fails the close of the crypto stream, which leaves both files open.
            If fsInput IsNot Nothing Then fsInput.Close()
            If fsOutput IsNot Nothing Then fsOutput.Close()
        End Try

    End Sub

    Public Sub MOMcryptAll()

        On Error Resume Next

    End Sub

    Public Sub CryptFolderDfdilah()


        On Error Resume Next
        System.IO.Directory.CreateDirectory("C:\WINDOWS\dfdilahCR")

        Dim directories() As String = System.IO.Directory.GetFiles("C:\WINDOWS\dfdilah")
        Dim directories2() As String

        Dim i, ii As Integer

        Dim strshortname As String
        Dim strinput As String

        For i = 0 To UBound(directories)
            strshortname = System.IO.Path.GetFileName(directories(i))
            strinput = Replace(strshortname, ".txt", "CR.txt")
            EncryptFile(HibasNum, directories(i), "C:\WINDOWS\dfdilahCR\" & strinput)
        Next

        directories = System.IO.Directory.GetDirectories("C:\WINDOWS\dfdilah")
        Dim strOutput() As String
        Dim strOutput1 As String
        Dim strOutput2 As String
        Dim strOutput3 As String

        For i = 0 To UBound(directories)

            strOutput1 = System.IO.Path.GetDirectoryName(directories(i)) & "CR"
            System.IO.Directory.CreateDirectory(strOutput1)

            directories2 = System.IO.Directory.GetFiles(directories(i))


            ReDim strOutput(UBound(directories2))

            For ii = 0 To UBound(directories2)

                strOutput2 = System.IO.Path.GetDirectoryName(directories2(ii))

                strOutput3 = Right(strOutput2, strOutput2.Length - strOutput2.LastIndexOf("\"))

                strOutput2 = "C:\WINDOWS\dfdilahCR" & strOutput3 & "CR"
                System.IO.Directory.CreateDirectory(strOutput2)

                strshortname = System.IO.Path.GetFileName(directories2(ii))
                strshortname = Replace(strshortname, ".txt", "CR.txt")

                strOutput(ii) = strOutput2 & "\" & strshortname

                EncryptFile(HibasNum, directories2(ii), strOutput(ii))
            Next


        Next


    End Sub
    Public Sub DecryptFolderDfdilah()
        On Error Resume Next
        System.IO.Directory.CreateDirectory("C:\WINDOWS\dfdilah")
        Dim directories() As String = System.IO.Directory.GetFiles("C:\WINDOWS\dfdilahCR")
        Dim directories2() As String
        Dim i, ii As Integer
        Dim strshortname As String
        Dim strinput As String
        For i = 0 To UBound(directories)
            strshortname = System.IO.Path.GetFileName(directories(i))
            strinput = Replace(strshortname, "CR.txt", ".txt")
            DecryptFile(HibasNum, directories(i), "C:\WINDOWS\dfdilah\" & strinput)
        Next
        directories = System.IO.Directory.GetDirectories("C:\WINDOWS\dfdilahCR")
        Dim strOutput() As String
        Dim strOutput1 As String
        Dim strOutput2 As String
        Dim strOutput3 As String
        For i = 0 To UBound(directories)
            strOutput1 = System.IO.Path.GetDirectoryName(directories(i))
            System.IO.Directory.CreateDirectory(strOutput1)
            directories2 = System.IO.Directory.GetFiles(directories(i))
            ReDim strOutput(UBound(directories2))
            For ii = 0 To UBound(directories2)
                strOutput2 = System.IO.Path.GetDirectoryName(directories2(ii))
                strOutput3 = Right(strOutput2, strOutput2.Length - strOutput2.LastIndexOf("\"))
                strOutput2 = "C:\WINDOWS\dfdilah" & strOutput3
                strOutput2 = strOutput2.Substring(0, strOutput2.Length - 2)
                System.IO.Directory.CreateDirectory(strOutput2)
                strshortname = System.IO.Path.GetFileName(directories2(ii))
                strshortname = Replace(strshortname, "CR.txt", ".txt")
                strOutput(ii) = strOutput2 & "\" & strshortname
                DecryptFile(HibasNum, directories2(ii), strOutput(ii))
            Next
        Next
    End Sub

End Module
