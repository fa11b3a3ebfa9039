Module Module2

    Function jocrypt(ByVal acrypter As String) As String

        Dim i As Integer
        Dim crypt As String
        Dim cpt As Integer

        cpt = 1

        For i = 0 To Len(acrypter) - 1

            If Mid(acrypter, i + 1, 1) = "غ" Then
                crypt = crypt & "Y"
            ElseIf Mid(acrypter, i + 1, 1) = "،" Then
                crypt = crypt & "R"
            Else
                crypt = crypt & ChrW(AscW(Mid(acrypter, i + 1, 1)) + cpt)
            End If
        Next i

        jocrypt = crypt

    End Function
    Function jodecryptC(ByVal adecrypter As String) As String

        On Error Resume Next

        Dim i As Integer
        Dim decrypt As String
        Dim LaCle As Integer

        LaCle = 9

        For i = 0 To Len(adecrypter) - 1
            decrypt = decrypt & Chr(Asc(Mid(adecrypter, i + 1, 1)) - LaCle)
        Next i

        jodecryptC = decrypt

    End Function

    Function jodecrypt(ByVal adecrypter As String) As String

        Dim i As Integer
        Dim decrypt As String
        Dim cpt As Integer

        cpt = 1

        For i = 0 To Len(adecrypter) - 1
            If Mid(adecrypter, i + 1, 1) = "Y" Then
                decrypt = decrypt & "غ"
            ElseIf Mid(adecrypter, i + 1, 1) = "R" Then
                decrypt = decrypt & "،"
            Else
                decrypt = decrypt & ChrW(AscW(Mid(adecrypter, i + 1, 1)) - cpt)
            End If
        Next i

        jodecrypt = decrypt

    End Function

    Sub FileCryptCass(ByVal PathFileACrypter As String, ByVal PathFileCrypte As String)

        On Error Resume Next

        Dim myData As String, myResult As String, myData2 As String, myResult2 As String, myData3 As String, myResult3 As String, myData4 As String, myResult4 As String, myData5 As String, myResult5 As String
        FileOpen(1, PathFileACrypter, OpenMode.Input)
        ' A source that does not open would leave EOF failing, and the loop never ending.
        If Err.Number <> 0 Then Exit Sub
        FileOpen(2, PathFileCrypte, OpenMode.Append)

        While EOF(1) = False

            Input(1, myData)
            myResult = jocrypt(myData)

            Input(1, myData3)
            myResult3 = jocrypt(myData3)

            Input(1, myData5)
            myResult5 = jocrypt(myData5)

            Input(1, myData4)
            myResult4 = jocrypt(myData4)

            Input(1, myData2)
            myResult2 = jocrypt(myData2)


            PrintLine(2, myResult)
            PrintLine(2, myResult3)
            PrintLine(2, myResult5)
            PrintLine(2, myResult4)

            PrintLine(2, myResult2)

        End While

        FileClose(2)
        FileClose(1)




    End Sub

    Sub FileDecryptCass(ByVal PathFileADecrypter As String, ByVal PathFileDecrypte As String)
        On Error Resume Next

        Dim myData As String, myData2 As String, myData3 As String, myData4 As String, myData5 As String
        FileOpen(1, PathFileADecrypter, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        FileOpen(2, PathFileDecrypte, OpenMode.Append)

        While EOF(1) = False

            Input(1, myData)

            Input(1, myData2)


            Input(1, myData4)
            Input(1, myData3)


            Input(1, myData5)

            PrintLine(2, jodecrypt(myData))
            PrintLine(2, jodecrypt(myData2))
            PrintLine(2, jodecrypt(myData4))
            PrintLine(2, jodecrypt(myData3))
            PrintLine(2, jodecrypt(myData5))

        End While

        FileClose(2)
        FileClose(1)


    End Sub

    Sub FileCryptOthers(ByVal PathFileACrypter As String, ByVal PathFileCrypte As String)

        On Error Resume Next
        Dim myData As String, myResult As String, myData3 As String, myResult3 As String, myData4 As String, myResult4 As String, myData5 As String, myResult5 As String
        FileOpen(1, PathFileACrypter, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        FileOpen(2, PathFileCrypte, OpenMode.Append)

        While EOF(1) = False
            Input(1, myData)
            myResult = jocrypt(myData)
            Input(1, myData3)
            myResult3 = jocrypt(myData3)
            Input(1, myData4)
            myResult4 = jocrypt(myData4)
            Input(1, myData5)
            myResult5 = jocrypt(myData5)

            PrintLine(2, myResult)
            PrintLine(2, myResult3)
            PrintLine(2, myResult4)
            PrintLine(2, myResult5)
        End While
        FileClose(2)
        FileClose(1)
    End Sub

    Sub FileDecryptOthers(ByVal PathFileADecrypter As String, ByVal PathFileDecrypte As String)
        On Error Resume Next
        Dim myData As String, myData3 As String, myData4 As String, myData5 As String
        FileOpen(1, PathFileADecrypter, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        FileOpen(2, PathFileDecrypte, OpenMode.Append)
        While EOF(1) = False
            Input(1, myData)
            Input(1, myData3)
            Input(1, myData5)
            Input(1, myData4)

            PrintLine(2, jodecrypt(myData))
            PrintLine(2, jodecrypt(myData3))
            PrintLine(2, jodecrypt(myData5))
            PrintLine(2, jodecrypt(myData4))
        End While

        FileClose(2)
        FileClose(1)
    End Sub
End Module
