' The jobs as a learner does them: start, a session in the Learn and Dictation windows, sound,
' look-up and closing.
Public Class WindowTests
    Implements IDisposable

    Public Sub New()
        Environment.CurrentDirectory = Environment.GetEnvironmentVariable("PWD")  'where stubs/run.sh laid the speaker picture
    End Sub

    ''' <summary>
    ''' Closes every open window except Form1, so the next test starts with the main window alone.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If f IsNot Forms.Form1 Then f.Close()
        Next
    End Sub

    <Fact>
    Sub StartChecksNetworkAndOpensLearnWindow()
        Start(MakeBook(12), 1, 12)
        Assert.True(netStatus)
        Assert.False(Forms.Form1.Visible)
        Dim f = Forms.Form3
        Assert.True(f.Visible)
        Assert.StartsWith("顺序学习测试中的第 1到 12个单词或短语，共 12行", f.Label1.Text)
        Assert.Equal({"w1", "w10"}, {bE(1).Text, bE(10).Text})
        Assert.True(pS(1).Visible)
    End Sub

    <Fact>
    Sub StartWithDictationOpensDictationWindow()
        Start(MakeBook(5), 1, 5, dictation:=True)
        Assert.True(Forms.Form4.Visible)
        ' The dictation window shows the meaning (columns 2 and 3 joined) in place of the word;
        ' with five rows the sixth slot is hidden.
        Assert.Equal("m1!", bE(1).Text)
        Assert.False(bE(6).Visible)
    End Sub

    <Fact>
    Sub BadDefinitionFileOrWorkbookGivesMessageAndNoWindow()
        Dim pf = MakeBook(5)
        Dim bad = IO.Path.Combine(Dir, "bad.txt")
        ' Keeping five of the six lines MakeBook writes makes the definition file fail. Deleting
        ' the workbook then makes the row read fail. After both messages Form1 is still the only
        ' window.
        IO.File.WriteAllLines(bad, IO.File.ReadAllLines(pf).Take(5))
        Assert.Equal("电子表格说明文档错误，请核实！", Start(bad, 1, 5))
        IO.File.Delete(Book)
        Assert.StartsWith("电子表格文件错误或无数据", Start(pf, 1, 5))
        Assert.True(Forms.Form1.Visible)
        Assert.Single(Application.OpenForms)
    End Sub

    <Fact>
    Sub UnregisteredCopyKeepsToRows1To50()
        Assert.False(bZhuce)
        ' Row 60 passes the unregistered limit, so no window opens.
        Assert.Equal("没注册只能使用1-50行", Start(MakeBook(60), 1, 60))
        Assert.Single(Application.OpenForms)
    End Sub

    <Fact>
    Sub LearnWindowPagesByTenTopAndBottom()
        Start(MakeBook(25), 1, 25)
        Dim f = Forms.Form3
        ' With 25 rows, pages start at rows 1, 11 and 21. Button2 goes a page forward, Button3 to
        ' the last page, Button4 a page back and Button1 to the first. Buttons that could not move
        ' are disabled.
        f.Button2.PerformClick()
        Assert.Equal("w11", bE(1).Text)
        Assert.True(f.Button4.Enabled)
        f.Button3.PerformClick()
        Assert.Equal("w25", bE(5).Text)
        Assert.False(bE(6).Visible)
        Assert.False(f.Button2.Enabled Or f.Button3.Enabled)
        f.Button4.PerformClick()
        Assert.Equal("w11", bE(1).Text)
        f.Button1.PerformClick()
        Assert.Equal("w1", bE(1).Text)
        Assert.False(f.Button1.Enabled Or f.Button4.Enabled)
    End Sub

    <Fact>
    Sub LearnClickMarksUnknownAndCloseBoxSavesIt()
        Start(MakeBook(3), 1, 3)
        Dim f = Forms.Form3
        ' Hovering shows the meaning, and clicking turns the word red. The close box then saves 1
        ' to column 4 and the time to column 5.
        Raise(bC(2), "OnMouseEnter")
        Assert.Equal("m2!", bC(2).Text)
        bC(2).PerformClick()
        Assert.Equal(Color.Red, bE(2).ForeColor)
        PressCloseBox(f)
        Assert.False(f.Visible)
        Assert.True(Forms.Form1.Visible)
        Assert.Equal(1.0, Cell(2, 4))
        Assert.InRange(CDate(Cell(2, 5)), Now.AddMinutes(-1), Now)
    End Sub

    <Fact>
    Sub UnknownWordTurnsKnownOnlyAfterIMoDays()
        ' Row 1's mark is a day old, under iMo days, so the click shows the last study time and
        ' the word stays red. Row 2's mark is iMo days old, so it turns blue silently, and on
        ' close its mark becomes 0 and its date is emptied.
        Start(MakeBook(2, Sub(ws)
                              ws.Cell(1, 4).Value = 1
                              ws.Cell(1, 5).Value = Now.AddDays(-1)
                              ws.Cell(2, 4).Value = 1
                              ws.Cell(2, 5).Value = Now.AddDays(-iMo)
                          End Sub), 1, 2)
        Assert.StartsWith("上次学习时间是", Answer(Sub() bC(1).PerformClick()))
        Assert.Equal(Color.Red, bE(1).ForeColor)
        Assert.Null(Answer(Sub() bC(2).PerformClick()))
        Assert.Equal(Color.Blue, bE(2).ForeColor)
        PressCloseBox(Forms.Form3)
        Assert.Equal({1.0, 0.0}, {Cell(1, 4), Cell(2, 4)})
        Assert.Equal("", Cell(2, 5))
    End Sub

    <Fact>
    Sub SpeakerPlaysWordOrHidesWithoutAudio()
        ' The single-space word asks the dictionary for nothing, so no audio comes back and
        ' speaker 3 hides on click, while speaker 1 plays and stays visible.
        Start(MakeBook(3, Sub(ws) ws.Cell(3, 1).Value = " "), 1, 3)  'asks for no word
        Raise(pS(1), "OnClick")
        Assert.True(pS(1).Visible)
        Assert.True(pS(3).Visible)
        Raise(pS(3), "OnClick")
        Assert.False(pS(3).Visible)
    End Sub

    <Fact>
    Sub LearnWordClickLooksItUp()
        Start(MakeBook(2), 1, 2)
        ' Clicking a word in the learn window opens the browser on the dictionary's page for that
        ' word.
        Assert.Equal("http://dict.cn/w2", Browsed(Sub() bE(2).PerformClick()))
    End Sub

    <Fact>
    Sub DictationPagesByTen()
        Start(MakeBook(15), 1, 15, dictation:=True)
        Dim f = Forms.Form4
        f.Button2.PerformClick()
        Assert.Equal("m11!", bE(1).Text)
        Assert.False(f.Button2.Enabled)
        f.Button1.PerformClick()
        Assert.Equal("m1!", bE(1).Text)
        Assert.False(f.Button1.Enabled)
    End Sub

    <Fact>
    Sub DictationPeekThenLookUp()
        Start(MakeBook(2), 1, 2, dictation:=True)
        ' The first click swaps the meaning for the word; the second click looks it up.
        bE(1).PerformClick()
        Assert.Equal("w1", bE(1).Text)
        Assert.Equal("http://dict.cn/w1", Browsed(Sub() bE(1).PerformClick()))
    End Sub

    <Fact>
    Sub DictationRightWordMovesOnAndMarksKnown()
        Start(MakeBook(3, Sub(ws)
                              ws.Cell(1, 1).Value = "apple"
                              ws.Cell(1, 4).Value = 1
                          End Sub), 1, 3, dictation:=True)
        tC(1).Focus()
        ' Once the whole word is typed, focus moves on without Enter and the entry turns blue. The
        ' close box then clears the row's earlier mark.
        Type(tC(1), "apple")
        Assert.True(tC(2).Focused)
        Assert.Equal("apple", tC(1).Text)
        Assert.Equal(Color.Blue, bE(1).ForeColor)
        PressCloseBox(Forms.Form4)
        Assert.Equal(0.0, Cell(1, 4))
    End Sub

    <Fact>
    Sub DictationWrongWordMarksUnknownOnEnter()
        Start(MakeBook(3), 1, 3, dictation:=True)
        tC(1).Focus()
        ' A wrong word ended with Enter still moves focus on, but marks the row unknown.
        Type(tC(1), "wx" & vbCr)
        Assert.True(tC(2).Focused)
        Assert.Equal(Color.Red, bE(1).ForeColor)
        PressCloseBox(Forms.Form4)
        Assert.Equal(1.0, Cell(1, 4))
    End Sub

    <Fact>
    Sub DictationLettersTypedInOneBoxDoNotCarryToTheNext()
        Start(MakeBook(4, Sub(ws) ws.Cell(3, 1).Value = "cat"), 1, 4, dictation:=True)
        tC(1).Focus()
        Type(tC(1), "c")
        tC(2).Focus()
        tC(3).Focus()
        ' Leaving box 1 with only "c" marks row 1 red, while row 2, passed over untyped, shows
        ' blue. Box 3 still needs all of "cat" before focus moves on.
        Assert.Equal({Color.Red, Color.Blue}, {bE(1).ForeColor, bE(2).ForeColor})
        Type(tC(3), "cat")
        Assert.True(tC(4).Focused)
    End Sub
End Class
