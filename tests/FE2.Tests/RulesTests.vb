Imports System.IO

''' <summary>
''' Checks program rules that need no server: text and file encryption round trips, record sorting,
''' the Latin-to-Arabic key map and digit extraction. Tests that can raise a modal dialog run inside
''' Ui.Run and close it through WhileModal.
''' </summary>
Public Class RulesTests

    <Fact>
    Sub JocryptRoundTripKeepsTheTwoLettersTreatedApart()
        Assert.Equal("YR", jocrypt("غ،"))
        ' Each digit maps to the next one, so 2010 gives 3121.
        Assert.Equal("3121", jocrypt("2010"))
        Dim plain As String = "غرفة التجارة، 2010"
        Assert.Equal(plain, jodecrypt(jocrypt(plain)))
    End Sub

    <Fact>
    Sub JoSortOrdersRecordsByTheirKeysAndKeepsTheirLines()
        Ui.Run(Sub()
                   Directory.CreateDirectory("C:\sort")
                   For Each name As String In {"five sorted", "four sorted"}
                       File.Delete("C:\sort\" & name & ".txt")
                   Next
                   ' The k lines, third in each five-line record, decide the order: the record
                   ' with k1 moves ahead of the record with k2, its other lines unchanged.
                   File.WriteAllLines("C:\sort\five.txt", {"a1", "b1", "k2", "d1", "e1", "a2", "b2", "k1", "d2", "e2"})
                   WhileModal(Sub() JoSort52("3", "1", "C:\sort\five.txt", "C:\sort\five sorted.txt"), Sub(dialog) dialog.Close())
                   Assert.Equal({"a2", "b2", "k1", "d2", "e2", "a1", "b1", "k2", "d1", "e1"}, File.ReadAllLines("C:\sort\five sorted.txt"))
                   File.WriteAllLines("C:\sort\four.txt", {"a1", "b1", "k2", "d1", "a2", "b2", "k1", "d2"})
                   WhileModal(Sub() JoSort42("3", "1", "C:\sort\four.txt", "C:\sort\four sorted.txt"), Sub(dialog) dialog.Close())
                   Assert.Equal({"a2", "b2", "k1", "d2", "a1", "b1", "k2", "d1"}, File.ReadAllLines("C:\sort\four sorted.txt"))

                   ' More lines than a Short counts.
                   Dim many As String() = Enumerable.Range(0, 40000).Select(Function(i) (39999 - i).ToString("D5")).ToArray()
                   File.WriteAllLines("C:\sort\many.txt", many)
                   WhileModal(Sub() josort("C:\sort\many.txt"), Sub(dialog) dialog.Close())
                   ' Zero-padding to five digits makes text order match number order, so sorting
                   ' the descending list must give it exactly reversed.
                   Assert.Equal(many.Reverse(), File.ReadAllLines("C:\sort\many.txt"))
               End Sub)
    End Sub

    <Fact>
    Sub LatinToArabicFollowsTheKeyboardRows()
        Assert.Equal("ض"c, LatinToArabic("q"c))
        Assert.Equal("ا"c, LatinToArabic("h"c))
        Assert.Equal("أ"c, LatinToArabic("H"c))
        ' Keys outside the letters still map, while digits come back unchanged.
        Assert.Equal("ط"c, LatinToArabic(""""c))
        Assert.Equal("5"c, LatinToArabic("5"c))
    End Sub

    <Fact>
    Sub GetNumericKeepsOnlyTheDigits()
        Ui.Run(Sub()
                   Using f As New FE2.Form2
                       Assert.Equal("15", f.getNumeric("ص 15 ."))
                       ' With no digit at all the result is an empty string.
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
        ' Only the bytes are compared here; the text check after decrypting with the same key papa
        ' shows the round trip.
        Assert.NotEqual(File.ReadAllBytes(plain), File.ReadAllBytes(Path.Combine(dir, "lawCR.txt")))
        DecryptFile("papa", Path.Combine(dir, "lawCR.txt"), Path.Combine(dir, "back.txt"))
        Assert.Equal(File.ReadAllText(plain), File.ReadAllText(Path.Combine(dir, "back.txt")))
    End Sub
End Class
