Imports System.IO

Public Class RulesTests

    <Fact>
    Sub JocryptRoundTripKeepsTheTwoLettersTreatedApart()
        Assert.Equal("YR", jocrypt("غ،"))
        Assert.Equal("3121", jocrypt("2010"))
        Dim plain As String = "غرفة التجارة، 2010"
        Assert.Equal(plain, jodecrypt(jocrypt(plain)))
    End Sub

    <Fact>
    Sub LatinToArabicFollowsTheKeyboardRows()
        Assert.Equal("ض"c, LatinToArabic("q"c))
        Assert.Equal("ا"c, LatinToArabic("h"c))
        Assert.Equal("أ"c, LatinToArabic("H"c))
        Assert.Equal("ط"c, LatinToArabic(""""c))
        Assert.Equal("5"c, LatinToArabic("5"c))
    End Sub

    <Fact>
    Sub GetNumericKeepsOnlyTheDigits()
        Ui.Run(Sub()
                   Using f As New FE2.Form2
                       Assert.Equal("15", f.getNumeric("ص 15 ."))
                       Assert.Equal("", f.getNumeric("ص ."))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Sub EncryptFileRoundTrip()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "fe2crypt")
        Directory.CreateDirectory(dir)
        Dim plain As String = Path.Combine(dir, "law.txt")
        File.WriteAllText(plain, "قانون - المادة 1: نص" & vbCrLf & "سطر")
        EncryptFile("papa", plain, Path.Combine(dir, "lawCR.txt"))
        Assert.NotEqual(File.ReadAllBytes(plain), File.ReadAllBytes(Path.Combine(dir, "lawCR.txt")))
        DecryptFile("papa", Path.Combine(dir, "lawCR.txt"), Path.Combine(dir, "back.txt"))
        Assert.Equal(File.ReadAllText(plain), File.ReadAllText(Path.Combine(dir, "back.txt")))
    End Sub
End Class
