' The rules under the jobs: how Module1 compares a typed word and reads the rows.
Public Class RuleTests
    <Fact>
    Sub IntStrCompIgnoresRunsOfSpacesOnly()
        ' Leading, trailing and repeated spaces are ignored, but case still matters and a missing
        ' space still counts as different.
        Assert.Equal(0, intStrComp("  good   morning ", "good morning"))
        Assert.NotEqual(0, intStrComp("good morning", "Good morning"))
        Assert.NotEqual(0, intStrComp("goodmorning", "good morning"))
    End Sub

    ' Reads rows first to last of the test's workbook, as the start button does.
    Sub Read(first As Integer, last As Integer, inOrder As Boolean, unmastered As Boolean)
        pf = Define
        iBG = first
        iED = last
        bCB1 = inOrder
        bCB3 = unmastered
        ' Answer returns the text of any message box shown, so Null means neither read step
        ' complained.
        Assert.Null(Answer(Sub()
                               Assert.Equal(1, get_Excel_define_file())
                               Assert.Equal(1, get_data())
                           End Sub))
    End Sub

    <Fact>
    Sub GetDataAtRandomTakesEachRowOnce()
        MakeBook(12)
        Read(3, 12, False, False)
        ' myInt is filled from index 1; once sorted, rows 3 to 12 each appear exactly once,
        ' whatever the random order.
        Assert.Equal(Enumerable.Range(3, 10), myInt.Skip(1).OrderBy(Function(r) r))
        For i = 1 To 10
            Assert.Equal("w" & myInt(i), myWord(i))
        Next
        Assert.Equal(10, myTotal)
    End Sub

    <Fact>
    Sub GetDataUnmasteredTakesMarkedRowsAndEmptyWordTakesWordAbove()
        MakeBook(6, Sub(ws)
                        ws.Cell(2, 4).Value = 1
                        ws.Cell(5, 4).Value = 1
                        ws.Cell(5, 1).Clear()
                    End Sub)
        ' Only rows 2 and 5 carry a mark in column 4, so two rows are taken. Row 5's cleared word
        ' falls back to w4 from the row above, while its meaning stays its own.
        Read(1, 6, True, True)
        Assert.Equal(2, myTotal)
        Assert.Equal({2, 5}, {myInt(1), myInt(2)})
        Assert.Equal({"w2", "w4"}, {myWord(1), myWord(2)})
        Assert.Equal("m5!", myExpl(2))
        Assert.True(myColor(1) And myColor(2))
    End Sub
End Class
