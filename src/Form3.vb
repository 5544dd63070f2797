''' <summary>
''' Shows a spreadsheet-backed word list ten entries per page and lets the user mark words as known
''' or unknown, writing the mark and a timestamp back to the sheet. The load handler builds ten rows
''' of number, word, explanation and speaker controls, wires their handlers, and fills the first
''' page through List_next10. Paging, marking, lookup and sound share arrays indexed by word number
''' and the cursor myCnt, which List_next10 leaves at the first word after the shown page. Each row
''' control carries its word number in Tag, and handlers map that number back to a row slot from 1
''' to 10. Closing through the title bar saves and closes the workbook and returns to Form1.
''' </summary>
Public Class Form3


    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cntL As Integer
        

        If bZhuce Then
            Label2.Visible = False
        End If
        

        ToolTip1.ShowAlways = True
        Cursor.Position = New Point(Me.Left + 550, Me.Top + 520)

        ' Each pass builds one row: rows sit 30 pixels apart from y=42, so row 10 is at
        ' 42+270=312, and the speaker box at x=654 lies over the right end of the explanation
        ' button, which spans 290 to 684.
        For cntL = 1 To 10
            bN(cntL) = New Button
            bE(cntL) = New Button
            bC(cntL) = New Button
            bP(cntL) = New Button
            pS(cntL) = New PictureBox


            bN(cntL).Top = 42 + 30 * (cntL - 1)
            bN(cntL).Left = 17
            bN(cntL).Visible = True
            bN(cntL).Height = 30
            bN(cntL).Width = 48
            bN(cntL).Font = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))
            bN(cntL).ForeColor = System.Drawing.Color.Blue
            bN(cntL).BackColor = System.Drawing.Color.Transparent
            bN(cntL).FlatAppearance.BorderSize = 0
            bN(cntL).FlatStyle = Windows.Forms.FlatStyle.Flat
            bN(cntL).UseVisualStyleBackColor = False
            bN(cntL).Enabled = True
           
            bE(cntL).Top = 42 + 30 * (cntL - 1)
            bE(cntL).Left = 56
            bE(cntL).Height = 30
            bE(cntL).Width = 244
            bE(cntL).Font = New Font("Arial", 12)
            bE(cntL).BackColor = System.Drawing.Color.Transparent
            bE(cntL).FlatAppearance.BorderSize = 0
            bE(cntL).FlatStyle = Windows.Forms.FlatStyle.Flat
            bE(cntL).UseVisualStyleBackColor = False
            bE(cntL).AutoEllipsis = True
            bE(cntL).ForeColor = System.Drawing.Color.Blue
            bE(cntL).Enabled = True
            bE(cntL).Cursor = Cursors.Hand

            bC(cntL).Top = 42 + 30 * (cntL - 1)
            bC(cntL).Left = 290
            bC(cntL).Height = 30
            bC(cntL).Width = 394
            bC(cntL).Font = New Font("Arial", 12)
            bC(cntL).BackColor = System.Drawing.Color.Transparent
            bC(cntL).FlatAppearance.BorderSize = 0
            bC(cntL).FlatStyle = Windows.Forms.FlatStyle.Flat
            bC(cntL).UseVisualStyleBackColor = False
            bC(cntL).ForeColor = System.Drawing.Color.Blue
            bC(cntL).Font = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Point, CType(134, Byte))

            pS(cntL).Top = 41 + 30 * (cntL - 1)
            pS(cntL).Left = 654
            pS(cntL).Width = 30
            pS(cntL).Height = 31

            ' Image.FromFile throws if the file is absent, which stops the load here.
            pS(cntL).BackgroundImage = Image.FromFile("C:\sj-english\s3.png")
            pS(cntL).BackgroundImageLayout = ImageLayout.Center
            pS(cntL).BackColor = System.Drawing.Color.Transparent
            pS(cntL).Visible = True
            pS(cntL).Enabled = True
            pS(cntL).Cursor = Cursors.Hand

            ToolTip1.SetToolTip(pS(cntL), "读音")
            Me.Controls.Add(pS(cntL))    '把图片框放到窗体中
            Me.Controls.Add(bN(cntL))    '把按钮放到窗体中
            Me.Controls.Add(bE(cntL))
            Me.Controls.Add(bC(cntL))

            ' All rows share these handlers, which tell rows apart by the word number List_next10
            ' puts in Tag rather than by array position.
            AddHandler pS(cntL).Click, AddressOf pS_Click  '添加读音点击事件
            AddHandler bE(cntL).Click, AddressOf Text_click  '添加text 被点击。
            AddHandler bC(cntL).MouseEnter, AddressOf bC_MouseEnter  '添加按钮event
            AddHandler bC(cntL).Click, AddressOf bc_click  '添加按钮event

        Next

        ' Button1 steps back a page, so it starts disabled.
        Button1.Enabled = False
        Label1.Text = myString

        List_next10()

        ' The first fill already moved myCnt past myTotal, so there is no further page to step to.
        If myCnt > myTotal Then
            Button2.Enabled = False
            Button3.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Hides all forty row controls first so a short last page leaves no stale rows, then fills
    ''' slots from myCnt until ten are filled or the word count iED - iBG + 1 is passed; a full page
    ''' begun at 11 leaves myCnt at 21.
    ''' </summary>
    Public Sub List_next10()
        Dim cntL As Integer

        For cntL = 1 To 10
            bN(cntL).Visible = False
            bE(cntL).Visible = False
            bC(cntL).Visible = False
            pS(cntL).Visible = False
        Next

        cntL = 1
        While (cntL <= 10 And myCnt <= iED - iBG + 1)

            Try
                ' The explanation button starts with the word itself; bC_MouseEnter swaps in the
                ' explanation on hover.
                bE(cntL).Text = myWord(myCnt)
                bN(cntL).Text = myCnt
                bC(cntL).Text = myWord(myCnt)
                bC(cntL).Tag = myCnt          '用TAG存储序号，Sender可以使用Tag传 当前行！
                pS(cntL).Tag = myCnt          '用TAG存储序号

                ' Marked words show red in all three controls; unmarked ones show blue with a
                ' green explanation.
                If (myColor(myCnt)) Then
                    bN(cntL).ForeColor = Color.Red
                    bE(cntL).ForeColor = Color.Red
                    bC(cntL).ForeColor = Color.Red
                Else
                    bN(cntL).ForeColor = Color.Blue
                    bE(cntL).ForeColor = Color.Blue
                    bC(cntL).ForeColor = Color.SeaGreen
                End If

                ' A blank word keeps its row hidden but still uses up a slot and a word number.
                If (bE(cntL).Text = "") Then
                    bN(cntL).Visible = False
                    bE(cntL).Visible = False
                    bC(cntL).Visible = False

                Else
                    bN(cntL).Visible = True
                    bE(cntL).Visible = True
                    bC(cntL).Visible = True

                End If

                ' Without netStatus the speaker stays hidden from the first loop and no lookup
                ' tooltip is set.
                If (netStatus = True) Then
                    pS(cntL).Visible = True
                    ToolTip1.SetToolTip(bE(cntL), "上Dicn.CN查查去")
                End If

                cntL = cntL + 1
                myCnt = myCnt + 1

            Catch ex As Exception
                ' Any exception while filling a row ends paging here: the message shows, the form
                ' closes and the page stays part filled.
                MsgBox("请检查你的电子表格文件，标记栏上有字符串")
                Me.Close()
                Exit While
            End Try

        End While

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim temp As Integer

        ' Backs up one page from where List_next10 left myCnt: showing 21 to 30 leaves 31, so temp
        ' = Fix(29/10) - 1 = 1 and myCnt becomes 11; showing 11 to 20 gives temp 0, which falls
        ' back to word 1 and disables both backward buttons.
        temp = Fix((myCnt - 2) / 10) - 1
        If temp < 1 Then
            myCnt = 1
            Button1.Enabled = False
            Button4.Enabled = False
        Else
            myCnt = temp * 10 + 1
        End If

        List_next10()
        ' Stepping back always leaves a later page, so the forward buttons are re-enabled.
        Button2.Enabled = True
        Button3.Enabled = True

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        
        ' myCnt already points past the shown page, so this simply lists the next ten.
        List_next10()

        If myCnt > myTotal Then
            Button2.Enabled = False
            Button3.Enabled = False
        End If

        Button1.Enabled = True
        Button4.Enabled = True

    End Sub
    Private Sub bc_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iSlot As Integer
        Dim iWord As Integer

        Dim myDay As Integer

        iWord = sender.tag
        ' Maps the word number to its row slot, relying on pages starting at 1, 11, 21 and so on:
        ' word 23 gives 23 - 2*10 = 3, word 20 gives 20 - 10 = 10.
        iSlot = iWord - Fix((iWord - 1) / 10) * 10

        ' Any exception, including a stored date DateTime.Parse rejects, is swallowed, and the
        ' later steps of that branch are skipped.
        Try

            ' Marking writes 1 into flag column myF on sheet row myInt(iWord), turns the row red
            ' and stamps column dMo with the current time.
            If (myColor(iWord) = False) Then
                '把背景表格变色
                mySheet.Cells(myInt(iWord), myF).value = 1
                bN(iSlot).ForeColor = Color.Red
                bE(iSlot).ForeColor = Color.Red
                bC(iSlot).ForeColor = Color.Red
                '写时间戳
                mySheet.Cells(myInt(iWord), dMo).value = Now
                myColor(iWord) = True
            Else

                ' This default is above iMo, so a word with no stored date can always be unmarked.
                myDay = iMo + 1

                '没有日期时间ok
                If (myDate(iWord) <> "") Then
                    myDay = DetermineNumberofDays(DateTime.Parse(myDate(iWord)))
                End If

                ' Fewer than iMo days since the stored date refuses the unmark and leaves sheet
                ' and colours unchanged.
                If (myDay >= iMo) Then
                    mySheet.Cells(myInt(iWord), myF).value = 0
                    bN(iSlot).ForeColor = Color.Blue
                    bE(iSlot).ForeColor = Color.Blue
                    bC(iSlot).ForeColor = Color.Blue
                    mySheet.Cells(myInt(iWord), dMo).value = ""
                    myColor(iWord) = False
                Else
                    MsgBox("上次学习时间是" + myDate(iWord) + ",在暂时记忆时间段内，不认为你会了哦！")
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 单词被点击时到 http://dict.cn/ 查词
    ''' </summary>
    Public Sub Text_click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim szWord As String


        If (netStatus) Then

            ' The word button's text is the word from myWord.
            szWord = sender.text

            ' EscapeDataString turns spaces and non-ASCII letters into a valid URL path; the URL
            ' is kept in LinkLabel1 and handed to IExplore.exe.
            LinkLabel1.Text = "http://dict.cn/" + Uri.EscapeDataString(szWord)
            Process.Start("IExplore.exe", LinkLabel1.Text)

        End If

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &HA1 is WM_NCLBUTTONDOWN and 20 is HTCLOSE, so this catches a left press on the
        ' title-bar close box; every other message goes to the base handler.
        If m.Msg = &HA1 And m.WParam = 20 Then

            ' A save error is shown, and the window still closes.
            Try
                myBook.Save()
                myBook.Close()

                ' Drops the workbook and sheet references once the book is closed.
                mySheet = Nothing
                myBook = Nothing
            Catch ex As Exception
                MsgBox("电子表格文件保存失败，请核实！" & ex.Message)
            End Try

            Me.Close()
            Form1.Show()
            Exit Sub    ' The form is gone, so the press is not passed on.

        End If
    
        MyBase.WndProc(m)
    End Sub
    Private Sub bC_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iSlot As Integer
        Dim iWord As Integer

        iWord = sender.tag
        ' The explanation stays on the button until List_next10 resets its text on the next
        ' listing.
        sender.text = myExpl(iWord)  '显示答案
        iSlot = iWord - Fix((iWord - 1) / 10) * 10

        Try
            ' Copies the word button's colour so the explanation matches the marked state, and the
            ' tooltip says what a click will do for that state.
            sender.ForeColor = bE(iSlot).ForeColor
            If bE(iSlot).ForeColor = Color.Red Then
                ToolTip1.SetToolTip(bC(iSlot), "点击,如果会了!")
            Else
                ToolTip1.SetToolTip(bC(iSlot), "点击,如果不会!")
            End If

        Catch ex As Exception

        End Try
        

    End Sub

    ''' <summary>
    ''' Same back-paging as Button1, from the same myCnt.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim temp As Integer


        temp = Fix((myCnt - 2) / 10) - 1
        If temp < 1 Then
            myCnt = 1
            Button1.Enabled = False
            Button4.Enabled = False
        Else
            myCnt = temp * 10 + 1
        End If

        List_next10()
        Button2.Enabled = True
        Button3.Enabled = True

    End Sub

    ''' <summary>
    ''' Same forward paging as Button2.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        List_next10()

        If myCnt > myTotal Then
            Button2.Enabled = False
            Button3.Enabled = False
        End If

        Button1.Enabled = True
        Button4.Enabled = True

    End Sub

    Private Sub pS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nRc As Integer
        Dim iSlot As Integer
        Dim iWord As Integer
        iWord = sender.Tag
        Try
            nRc = PlaySound(iWord)
        Catch ex As Exception

        End Try

        ' A zero return hides this row's speaker; since nRc starts at 0, an exception from
        ' PlaySound hides it too, until the next listing shows it again.
        If nRc = 0 Then
            
            iSlot = iWord - Fix((iWord - 1) / 10) * 10

            pS(iSlot).Visible = False

        End If

    End Sub

End Class
