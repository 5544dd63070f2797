' Helpers for the tests: a workbook and definition file of the test's own, and the user's hand on
' the windows (clicks, typing, message boxes, the title-bar close box).
Imports System.Reflection
Imports ClosedXML.Excel

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Fixture
    Public ReadOnly Forms As SJEnglish.My.MyProject.MyForms = SJEnglish.My.MyProject.Forms
    Public ReadOnly Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "sjenglish-tests")).FullName
    Public ReadOnly Book As String = IO.Path.Combine(Dir, "words.xlsx")
    Public ReadOnly Define As String = IO.Path.Combine(Dir, "words.txt")

    ' Writes n rows: word i in column 1, its meaning over columns 2 and 3, no mark in column 4 and
    ' no date in column 5; edit may change the sheet. Returns the definition file's path.
    Function MakeBook(n As Integer, Optional edit As Action(Of IXLWorksheet) = Nothing) As String
        Using wb As New XLWorkbook()
            Dim ws = wb.AddWorksheet("Sheet1")
            For i = 1 To n
                ws.Cell(i, 1).Value = "w" & i
                ws.Cell(i, 2).Value = "m" & i
                ws.Cell(i, 3).Value = "!"
            Next
            If edit IsNot Nothing Then edit(ws)
            wb.SaveAs(Book)
        End Using
        IO.File.WriteAllLines(Define, {Book & "|1|测试", "1|", "2|3|", "4|", n & "|", "5|"})
        Return Define
    End Function

    Function Cell(row As Integer, col As Integer) As Object
        Using wb As New XLWorkbook(Book)
            Return wb.Worksheet(1).Cell(row, col).Value
        End Using
    End Function

    ' Starts a session from the main window as a learner does; returns the message shown, if any.
    Function Start(pf As String, first As Integer, last As Integer, Optional dictation As Boolean = False, Optional unmastered As Boolean = False) As String
        Dim f = Forms.Form1
        f.Show()
        f.TextBox1.Text = pf
        f.TextBox2.Text = first
        f.TextBox3.Text = last
        f.CheckBox1.Checked = True
        f.CheckBox2.Checked = dictation
        f.CheckBox3.Checked = unmastered
        Return Answer(Sub()
                          f.Button2.PerformClick()
                          Application.DoEvents()
                      End Sub)
    End Function

    ' Runs the action, closes the message box that it shows and returns the box's text.
    Function Answer(action As Action) As String
        Dim text As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                If box Is Nothing Then Return
                text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                box.Close()
            End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Return text
    End Function

    ' Raises a control's event as the system does, e.g. Raise(pictureBox, "OnClick").
    Sub Raise(c As Control, name As String)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' Delivers a window message to the control itself, as the system would.
    Sub Send(c As Control, msg As Integer, wParam As Integer)
        Dim m = Message.Create(c.Handle, msg, New IntPtr(wParam), IntPtr.Zero)
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {m})
        Application.DoEvents()
    End Sub

    Sub Type(box As TextBox, keys As String)
        For Each ch In keys
            Send(box, &H102, AscW(ch))  'WM_CHAR
        Next
    End Sub

    Sub PressCloseBox(f As Form)
        Send(f, &HA1, 20)   'WM_NCLBUTTONDOWN on HTCLOSE
    End Sub

    ' Puts a browser on PATH that writes down the address it is asked to open, and returns that
    ' address once it is written.
    Function Browsed(action As Action) As String
        Dim opened = IO.Path.Combine(Dir, "opened")
        Dim browser = IO.Path.Combine(Dir, "IExplore.exe")
        IO.File.Delete(opened)
        IO.File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" > '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x " & browser).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        action()
        For i = 1 To 50
            If IO.File.Exists(opened) AndAlso IO.File.ReadAllText(opened) <> "" Then Return IO.File.ReadAllText(opened).Trim()
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function
End Module
