''' <summary>
''' Shows a list of items ten rows per page, each row being a number button, a meaning button, a
''' speaker picture and an answer box, all created in code and reused for every page. List_next10
''' fills the rows from the shared arrays starting at myCnt and leaves myCnt just past the last row
''' shown, so Button1 and Button2 page by moving myCnt before calling it. Every row control's Tag
''' holds the item index, and each handler turns it back into the row slot. Typing builds up ss, and
''' leaving a box compares its text with myWord and writes a mark and date to mySheet.
''' </summary>
Public Class Form4
    ''' <summary>
    ''' Keys typed since the current box took focus, kept apart from the box text: letters, spaces
    ''' and punctuation are added, a backspace drops the last character, and every other key leaves
    ''' it unchanged.
    ''' </summary>
    Private ss As String
    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bZhuce Then
            Label2.Visible = False
        End If
        ss = ""
        ToolTip1.ShowAlways = True
        ' Slots run 1 to 10 so that the slot equals the item index modulo ten; row i sits 30
        ' pixels below row i-1, so row 3 has Top 41 + 60 = 101.
        For i As Integer = 1 To 10
            bN(i) = New Windows.Forms.Button
            bE(i) = New Windows.Forms.Button
            tC(i) = New Windows.Forms.TextBox
            bP(i) = New Windows.Forms.Button
            pS(i) = New Windows.Forms.PictureBox
            bN(i).Top = 41 + 30 * (i - 1)
            bN(i).Left = 17
            bN(i).Height = 29
            bN(i).Width = 48
            bN(i).BackColor = Color.Transparent
            bN(i).FlatAppearance.BorderSize = 0
            bN(i).FlatStyle = Windows.Forms.FlatStyle.Flat
            bN(i).UseVisualStyleBackColor = False
            bN(i).Font = New Font("新宋体", 12, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
            bN(i).ForeColor = Color.Blue
            bN(i).Enabled = True
            bN(i).Visible = True
            bE(i).Top = 41 + 30 * (i - 1)
            bE(i).Left = 56
            bE(i).Height = 29
            bE(i).Width = 368
            bE(i).BackColor = Color.Transparent
            bE(i).FlatAppearance.BorderSize = 0
            bE(i).FlatStyle = Windows.Forms.FlatStyle.Flat
            bE(i).UseVisualStyleBackColor = False
            bE(i).TextAlign = ContentAlignment.BottomCenter
            bE(i).Font = New Font("楷体", 10)
            bE(i).ForeColor = Color.Blue
            bE(i).AutoEllipsis = True
            bE(i).Enabled = True
            bE(i).Cursor = Cursors.Hand
            ToolTip1.SetToolTip(bE(i), "偷看这个单词")
            pS(i).Top = 41 + 30 * (i - 1)
            pS(i).Left = 395
            pS(i).Width = 29
            pS(i).Height = 29
            pS(i).BackgroundImage = Image.FromFile("C:\sj-english\s3.png")
            pS(i).BackgroundImageLayout = ImageLayout.Center
            pS(i).BackColor = Color.Transparent
            pS(i).Visible = True
            pS(i).Enabled = True
            pS(i).Cursor = Cursors.Help
            ToolTip1.SetToolTip(pS(i), "读音")
            tC(i).Top = 41 + 30 * (i - 1)
            tC(i).Left = 425
            tC(i).Height = 29
            tC(i).Width = 260
            tC(i).ImeMode = Windows.Forms.ImeMode.Disable
            tC(i).Font = New Font("新宋体", 14, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
            Me.Controls.Add(pS(i))
            Me.Controls.Add(bN(i))
            Me.Controls.Add(bE(i))
            Me.Controls.Add(tC(i))
            ' All rows share these handlers, which find their row through sender's Tag.
            AddHandler bE(i).Click, AddressOf bE_click
            AddHandler tC(i).GotFocus, AddressOf TextBox_GotFocus
            AddHandler tC(i).LostFocus, AddressOf TextBox_LostFocus
            AddHandler tC(i).KeyPress, AddressOf TextBox_KeyPress
            AddHandler pS(i).Click, AddressOf pS_Click
        Next i
        Button1.Enabled = False
        Me.Label1.Text = myString
        ' Button1 stays disabled because this first call shows the first page; if myCnt has
        ' already passed myTotal afterwards, there is no further page and Button2 is disabled too.
        List_next10()
        If myCnt > myTotal Then
            Button2.Enabled = False
        End If
    End Sub

    Sub List_next10()
        Dim i As Integer
        For i = 1 To 10
            bN(i).Visible = False
            bE(i).Visible = False
            tC(i).Visible = False
            bP(i).Visible = False
            pS(i).Visible = False
        Next i
        i = 1
        ' The loop stops after ten rows or once myCnt passes iED - iBG + 1, so a last page shorter
        ' than ten leaves the rest of the rows hidden. Each row shown moves myCnt on by one.
        Do While i <= 10 And myCnt <= (iED - iBG + 1)
            Try
                bE(i).Tag = myCnt
                bN(i).Text = myCnt
                tC(i).Text = ""
                tC(i).Tag = myCnt
                bE(i).Text = myExpl(myCnt)
                pS(i).Tag = myCnt
                If myColor(myCnt) Then
                    bN(i).ForeColor = Color.Red
                    bE(i).ForeColor = Color.Red
                    tC(i).ForeColor = Color.Red
                Else
                    bN(i).ForeColor = Color.Blue
                    bE(i).ForeColor = Color.Blue
                    tC(i).ForeColor = Color.Blue
                End If
                ' tC(i).Text was just cleared, so this test depends only on the meaning: a row
                ' with an empty meaning shows just its number.
                If tC(i).Text = "" And bE(i).Text = "" Then
                    bN(i).Visible = True
                    bE(i).Visible = False
                    tC(i).Visible = False
                Else
                    bN(i).Visible = True
                    bE(i).Visible = True
                    tC(i).Visible = True
                End If
                ' The speaker picture appears only when netStatus is set; otherwise it stays
                ' hidden from the loop above.
                If netStatus Then
                    pS(i).Visible = True
                End If
                i = i + 1
                myCnt = myCnt + 1
            Catch ex As Exception
                MsgBox("请检查你的电子表格文件，单词标记栏上有字符串")
                Me.Close()
                Exit Do
            End Try
        Loop
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim t1 As Integer
        ' myCnt points one past the last row shown, so stepping back two pages goes to the start
        ' of the previous page. From rows 21 to 30, myCnt is 31, giving t1 = Fix(2.9) - 1 = 1 and
        ' a start at 11. From rows 11 to 20, t1 = 0, so paging returns to 1 and Button1 is
        ' disabled.
        t1 = (Fix((myCnt - 2) / 10)) - 1
        If t1 < 1 Then
            myCnt = 1
            Button1.Enabled = False
        Else
            myCnt = t1 * 10 + 1
        End If
        List_next10()
        Button2.Enabled = True
    End Sub

    Sub bE_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim t As Integer
        Dim ix As Integer
        Dim s As String
        t = sender.tag
        ' This turns an item index into its row slot 1 to 10. For t = 23, Fix(22 / 10) = 2, so ix
        ' = 23 - 20 = 3. For t = 30, Fix(2.9) = 2, so ix = 10.
        ix = t - Fix((t - 1) / 10) * 10
        ' The first click swaps the meaning for the word. A later click, made while the word is
        ' showing and netStatus is set, opens a dictionary lookup with the word escaped for the
        ' URL. With netStatus off, a click only ever shows the word.
        If bE(ix).Text.Trim = myWord(t).Trim And netStatus Then
            s = sender.text
            LinkLabel1.Text = "http://dict.cn/" & Uri.EscapeDataString(s)
            Process.Start("IExplore.exe", LinkLabel1.Text)
        Else
            bE(ix).Text = myWord(t)
            If netStatus Then
                ToolTip1.SetToolTip(bE(ix), "到Dict.cn查查这个单词")
            End If
        End If
    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim t As Integer
        Dim ix As Integer
        t = sender.tag
        ix = t - Fix((t - 1) / 10) * 10
        ' Taking focus puts the meaning back, hiding a word that was peeked, and starts ss afresh.
        bE(ix).Text = myExpl(t)
        ss = ""
        ToolTip1.SetToolTip(bE(ix), "偷看这个单词")
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim t As Integer
        Dim ix As Integer
        Dim iComp As Integer
        Dim myDay As Integer
        t = sender.tag
        ix = t - Fix((t - 1) / 10) * 10
        ' A result of 0 means the typed text matches the word.
        iComp = intStrComp(tC(ix).Text, myWord(t))
        ' With no recorded date, myDay starts above iMo, so a correct answer always clears the mark.
        myDay = iMo + 1
        If myDate(t) <> "" Then
            myDay = DetermineNumberofDays(DateTime.Parse(myDate(t)))
        End If

        If iComp = 0 Then      '字符串相同
            ' A correct answer clears the red mark only once myDay reaches iMo, by setting column
            ' myF to 0 and emptying column dMo. Before then, only the answer box turns blue.
            If myDay >= iMo Then         '高亮
                mySheet.Cells(myInt(t), myF).value = 0
                mySheet.Cells(myInt(t), dMo).value = ""
                myColor(t) = False
                bN(ix).ForeColor = Color.Blue
                bE(ix).ForeColor = Color.Blue
            End If
            tC(ix).ForeColor = Color.Blue
        Else                '字符串不同
            ' ss is empty when nothing was typed since this box took focus. Just passing
            ' through a box never marks the word wrong.
            If ss.Length > 0 Then   '不是空字符串
                ' A wrong answer writes 1 and the current time, which DetermineNumberofDays later
                ' reads back through myDate.
                mySheet.Cells(myInt(t), myF).value = 1
                mySheet.Cells(myInt(t), dMo).value = Now
                myColor(t) = True
                bN(ix).ForeColor = Color.Red
                bE(ix).ForeColor = Color.Red
                tC(ix).ForeColor = Color.Red
            End If
        End If
    End Sub

    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim t As Integer
        Dim ix As Integer
        t = sender.tag
        ix = t - Fix((t - 1) / 10) * 10
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            ' On the last item, focus goes to Button2 when everything fits on one page (myTotal
            ' below 11), and otherwise to Button1. On row 10 it goes to the next-page button, and
            ' elsewhere to the next box.
            If bN(ix).Text = myTotal Then
                If myTotal < 11 Then
                    Button2.Focus()
                Else
                    Button1.Focus()
                End If
            Else
                If ix = 10 Then
                    Button2.Focus()
                Else
                    tC(ix + 1).Focus()
                End If
            End If
            ' ss is cleared only after the focus move, so LostFocus on this box still sees what
            ' was typed and can mark a wrong answer.
            ss = ""
        Else
            e.Handled = False
            If Char.IsLetter(e.KeyChar) Or Char.IsWhiteSpace(e.KeyChar) Or Char.IsPunctuation(e.KeyChar) Then
                ss = ss & e.KeyChar
            ElseIf e.KeyChar = ControlChars.Back Then
                If ss.Length > 0 Then
                    ss = Mid(ss, 1, ss.Length - 1)
                Else
                    ss = ""
                End If
            End If
        End If
        ' Once the keys typed exactly equal the word, the box is filled and focus moves on at
        ' once. The last key is swallowed because the text was set directly. The LostFocus that
        ' follows then finds a match.
        If ss = myWord(t) Then
            tC(ix).Text = ss
            e.Handled = True
            If bN(ix).Text = myTotal Then
                If myTotal < 11 Then
                    Button2.Focus()
                Else
                    Button1.Focus()
                End If
            Else
                If ix = 10 Then
                    Button2.Focus()
                Else
                    tC(ix + 1).Focus()
                End If
            End If
            ss = ""
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' 0xA1 with hit-test 20 is a left press on the title-bar close box. The workbook is saved
        ' and closed before Form1 is shown again. A failure there is shown, and the form still
        ' closes.
        If m.Msg = &HA1 And m.WParam = 20 Then
            Try
                myBook.Save()
                myBook.Close()
                mySheet = Nothing
                myBook = Nothing
            Catch ex As Exception
                MsgBox("电子表格文件保存失败，请核实！" & ex.Message)
            End Try
            Me.Close()
            Form1.Show()
            Exit Sub    ' The form is gone, so the press is not passed on.
        End If
        ' All other messages, and presses elsewhere on the frame, go through normal handling.
        MyBase.WndProc(m)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' myCnt already points past the last row shown, so this call simply carries on to the next
        ' page.
        List_next10()
        If myCnt > myTotal Then
            Button2.Enabled = False
        End If
        Button1.Enabled = True
    End Sub

    Private Sub pS_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim t As Integer
        Dim ix As Integer
        Dim nRc As Integer
        t = sender.Tag
        Try
            ' PlaySound gets the item index from the picture's Tag, not the row slot.
            nRc = PlaySound(t)
        Catch ex As Exception
        End Try
        ' A failed or throwing PlaySound leaves nRc at 0 and hides that speaker icon.
        If nRc = 0 Then
            ix = t - Fix((t - 1) / 10) * 10
            pS(ix).Visible = False
        End If
    End Sub

End Class
