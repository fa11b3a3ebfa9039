''' <summary>
''' Sorts a text file made of fixed-size records (five or four lines each) by two chosen line
''' positions, used as primary and secondary keys. Each record is flattened into one line of a
''' scratch file, with the key lines placed first and a fixed separator between fields. josort then
''' sorts the scratch file's lines as whole strings. Finally each line is split and its fields are
''' written back to the output file in their original line order. The routines share file numbers 1
''' to 4 and the scratch path, so josort may only run after the caller has closed its own handles.
''' </summary>
Module Jo_Sort

    ''' <summary>
    ''' Sorts five-line records by line awalcle, then line tanicle, then the remaining lines in
    ''' rising position order. Both arguments must be the strings "1" to "5". The input's line count
    ''' must be a multiple of five, since each pass reads five lines without checking for end of
    ''' file.
    ''' </summary>
    Public Sub JoSort52(ByVal awalcle As String, ByVal tanicle As String, ByVal fileToSort As String, ByVal sortedFile As String)

        Dim err As Boolean

        Dim q As New Queue()

        ' Val turns non-numeric text into 0, which fails the lower bound, so such input is
        ' rejected too.
        If Val(awalcle) > 5 Or Val(tanicle) > 5 Then err = True
        If Val(awalcle) < 1 Or Val(tanicle) < 1 Then err = True

        If err = True Then
            MsgBox("Sort parameters out of range. Sorting not possible")
            Exit Sub
        End If

        ' The queue yields the slot order: the two keys first, then every other position once in
        ' rising order. Skipping a repeated tanicle keeps exactly five entries; for example
        ' "3","1" gives 3,1,2,4,5 and "2","2" gives 2,1,3,4,5.
        q.Enqueue(awalcle)
        If tanicle <> awalcle Then q.Enqueue(tanicle)

        If q.Contains("1") = False Then
            q.Enqueue("1")
        End If
        If q.Contains("2") = False Then
            q.Enqueue("2")
        End If
        If q.Contains("3") = False Then
            q.Enqueue("3")
        End If
        If q.Contains("4") = False Then
            q.Enqueue("4")
        End If
        If q.Contains("5") = False Then
            q.Enqueue("5")
        End If


        Dim fieldOrder As String

        Dim p1, p2, p3, p4, p5 As String


        p1 = q.Dequeue
        p2 = q.Dequeue
        p3 = q.Dequeue
        p4 = q.Dequeue
        p5 = q.Dequeue


        ' fieldOrder holds one digit per slot, and the InStr calls on the way back read a line's
        ' slot from it.
        fieldOrder = p1 & p2 & p3 & p4 & p5


        FileOpen(1, fileToSort, OpenMode.Input)
        FileOpen(2, "C:\kabkabkabi.idr", OpenMode.Append)

        Dim k1, k2, k3, k4, k5 As String
        Dim myArr, myArr2, myArr3, myArr4, myArr5 As String

        While Not EOF(1)

            k1 = LineInput(1)
            k2 = LineInput(1)
            k3 = LineInput(1)
            k4 = LineInput(1)
            k5 = LineInput(1)

            If p1 = 1 Then
                myArr = k1
            ElseIf p2 = 1 Then
                myArr2 = k1
            ElseIf p3 = 1 Then
                myArr3 = k1
            ElseIf p4 = 1 Then
                myArr4 = k1
            ElseIf p5 = 1 Then
                myArr5 = k1
            End If


            If p1 = 2 Then
                myArr = k2
            ElseIf p2 = 2 Then
                myArr2 = k2
            ElseIf p3 = 2 Then
                myArr3 = k2
            ElseIf p4 = 2 Then
                myArr4 = k2
            ElseIf p5 = 2 Then
                myArr5 = k2
            End If

            If p1 = 3 Then
                myArr = k3
            ElseIf p2 = 3 Then
                myArr2 = k3
            ElseIf p3 = 3 Then
                myArr3 = k3
            ElseIf p4 = 3 Then
                myArr4 = k3
            ElseIf p5 = 3 Then
                myArr5 = k3
            End If

            If p1 = 4 Then
                myArr = k4
            ElseIf p2 = 4 Then
                myArr2 = k4
            ElseIf p3 = 4 Then
                myArr3 = k4
            ElseIf p4 = 4 Then
                myArr4 = k4
            ElseIf p5 = 4 Then
                myArr5 = k4
            End If

            If p1 = 5 Then
                myArr = k5
            ElseIf p2 = 5 Then
                myArr2 = k5
            ElseIf p3 = 5 Then
                myArr3 = k5
            ElseIf p4 = 5 Then
                myArr4 = k5
            ElseIf p5 = 5 Then
                myArr5 = k5
            End If


            ' Record lines must not contain the separator text, or Split later returns shifted
            ' fields.
            Dim joinedLine As String = myArr & "@%&&%@" & myArr2 & "@%&&%@" & myArr3 & "@%&&%@" & myArr4 & "@%&&%@" & myArr5

            PrintLine(2, joinedLine)

        End While
        FileClose(2)
        FileClose(1)

        ' josort reuses file number 1, so both handles above must be closed before this call.
        josort("C:\kabkabkabi.idr")

        Dim mySort As String
        Dim mySplit() As String

        FileOpen(3, "C:\kabkabkabi.idr", OpenMode.Input)
        ' The output is opened for Append, so sorted records follow whatever sortedFile already
        ' holds.
        FileOpen(4, sortedFile, OpenMode.Append)


        While Not EOF(3)
            mySort = LineInput(3)
            mySplit = Split(mySort, "@%&&%@")
            ' Line j of the record is in the slot where j stands in fieldOrder, so the lines
            ' come back in their original order.
            PrintLine(4, mySplit(InStr(fieldOrder, "1") - 1))
            PrintLine(4, mySplit(InStr(fieldOrder, "2") - 1))
            PrintLine(4, mySplit(InStr(fieldOrder, "3") - 1))
            PrintLine(4, mySplit(InStr(fieldOrder, "4") - 1))
            PrintLine(4, mySplit(InStr(fieldOrder, "5") - 1))
        End While

        FileClose(4)
        FileClose(3)


        ' Removing the scratch file lets the next call start with an empty one.
        If System.IO.File.Exists("C:\kabkabkabi.idr") Then
            System.IO.File.Delete("C:\kabkabkabi.idr")
        End If

        MsgBox("fini")


    End Sub

    ''' <summary>
    ''' Same procedure as JoSort52 for four-line records, with keys "1" to "4", a four-digit
    ''' fieldOrder and four slots per joined line.
    ''' </summary>
    Public Sub JoSort42(ByVal awalcle As String, ByVal tanicle As String, ByVal fileToSort As String, ByVal sortedFile As String)

        Dim err As Boolean

        Dim q As New Queue()

        If Val(awalcle) > 4 Or Val(tanicle) > 4 Then err = True
        If Val(awalcle) < 1 Or Val(tanicle) < 1 Then err = True

        If err = True Then
            MsgBox("Sort parameters out of range. Sorting not possible")
            Exit Sub
        End If

        q.Enqueue(awalcle)
        If tanicle <> awalcle Then q.Enqueue(tanicle)

        If q.Contains("1") = False Then
            q.Enqueue("1")
        End If
        If q.Contains("2") = False Then
            q.Enqueue("2")
        End If
        If q.Contains("3") = False Then
            q.Enqueue("3")
        End If
        If q.Contains("4") = False Then
            q.Enqueue("4")
        End If


        Dim fieldOrder As String

        Dim p1, p2, p3, p4 As String


        p1 = q.Dequeue
        p2 = q.Dequeue
        p3 = q.Dequeue
        p4 = q.Dequeue


        fieldOrder = p1 & p2 & p3 & p4


        FileOpen(1, fileToSort, OpenMode.Input)
        FileOpen(2, "C:\kabkabkabi.idr", OpenMode.Append)

        Dim k1, k2, k3, k4 As String
        Dim myArr, myArr2, myArr3, myArr4 As String

        While Not EOF(1)

            k1 = LineInput(1)
            k2 = LineInput(1)
            k3 = LineInput(1)
            k4 = LineInput(1)

            If p1 = 1 Then
                myArr = k1
            ElseIf p2 = 1 Then
                myArr2 = k1
            ElseIf p3 = 1 Then
                myArr3 = k1
            ElseIf p4 = 1 Then
                myArr4 = k1
            End If


            If p1 = 2 Then
                myArr = k2
            ElseIf p2 = 2 Then
                myArr2 = k2
            ElseIf p3 = 2 Then
                myArr3 = k2
            ElseIf p4 = 2 Then
                myArr4 = k2
            End If

            If p1 = 3 Then
                myArr = k3
            ElseIf p2 = 3 Then
                myArr2 = k3
            ElseIf p3 = 3 Then
                myArr3 = k3
            ElseIf p4 = 3 Then
                myArr4 = k3
            End If

            If p1 = 4 Then
                myArr = k4
            ElseIf p2 = 4 Then
                myArr2 = k4
            ElseIf p3 = 4 Then
                myArr3 = k4
            ElseIf p4 = 4 Then
                myArr4 = k4
            End If


            Dim joinedLine As String = myArr & "@%&&%@" & myArr2 & "@%&&%@" & myArr3 & "@%&&%@" & myArr4

            PrintLine(2, joinedLine)

        End While
        FileClose(2)
        FileClose(1)

        josort("C:\kabkabkabi.idr")

        Dim mySort As String
        Dim mySplit() As String

        FileOpen(3, "C:\kabkabkabi.idr", OpenMode.Input)
        FileOpen(4, sortedFile, OpenMode.Append)


        While Not EOF(3)
            mySort = LineInput(3)
            mySplit = Split(mySort, "@%&&%@")

            PrintLine(4, mySplit(InStr(fieldOrder, "1") - 1))
            PrintLine(4, mySplit(InStr(fieldOrder, "2") - 1))
            PrintLine(4, mySplit(InStr(fieldOrder, "3") - 1))
            PrintLine(4, mySplit(InStr(fieldOrder, "4") - 1))

        End While

        FileClose(4)
        FileClose(3)


        If System.IO.File.Exists("C:\kabkabkabi.idr") Then
            System.IO.File.Delete("C:\kabkabkabi.idr")
        End If

        MsgBox("fini")


    End Sub

    ''' <summary>
    ''' Sorts the lines of myFile in place using the default string comparison of Array.Sort. It
    ''' makes one pass to count the lines and a second pass to load them into an array sized from
    ''' that count.
    ''' </summary>
    Public Sub josort(ByVal myFile As String)

        Dim lineCount As Integer
        Dim i As Integer
        Dim myArray() As String
        Dim list As Integer


        If System.IO.File.Exists(myFile) Then
            FileOpen(1, myFile, OpenMode.Input)
            While Not EOF(1)
                LineInput(1)
                lineCount = lineCount + 1
            End While
            FileClose(1)

            ' ReDim gives indices 0 to lineCount, and the lines fill from index 1, leaving element
            ' 0 as Nothing; for example, three lines give four elements.
            ReDim myArray(lineCount)

            FileOpen(1, myFile, OpenMode.Input)
            While Not EOF(1)
                i = i + 1
                myArray(i) = LineInput(1)
            End While
            FileClose(1)

            ' Array.Sort orders the Nothing element ahead of every string, so index 0 stays the
            ' empty one and the lines occupy 1 to UBound, which is why the output loop starts at
            ' 1.
            Array.Sort(myArray)

            ' Deleting the file and reopening it for Append makes the sorted lines replace the old
            ' content rather than follow it.
            System.IO.File.Delete(myFile)

            FileOpen(1, myFile, OpenMode.Append)

            For i = 1 To UBound(myArray)
                PrintLine(1, myArray(i))
                list = list + 1
            Next

            FileClose(1)

            ' list ends equal to lineCount; an empty file reports 0 because the loop from 1 To 0
            ' never runs.
            MsgBox(list & " records were sorted")
        Else

            ' A missing file only produces this message; nothing is created.
            MsgBox(myFile & " does not exist")

        End If

    End Sub

End Module
