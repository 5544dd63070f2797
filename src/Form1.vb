''' <summary>
''' Copies the learner's choices (definition file path, first and last row, three check boxes) into
''' shared fields. It then reads the definition file and the workbook rows, and replaces itself with
''' Form4 when CheckBox2 is ticked or with Form3 otherwise. Loading the form sets iMo and records in
''' netStatus whether the test sound reached the network.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        iMo = 2 '标为不会的单词，两天后才能再标为会了
        ' Only a return of exactly 1 counts as online.
        netStatus = (PlaySound_TestNet("hello") = 1)  '测试是否联网
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        pf = TextBox1.Text
        iBG = Val(TextBox2.Text)
        iED = Val(TextBox3.Text)
        bCB1 = CheckBox1.Checked
        bCB2 = CheckBox2.Checked
        bCB3 = CheckBox3.Checked

        ' Only the last row is checked, so rows 1 to 60 stop here with the message before anything
        ' is read.
        If Not bZhuce And iED > 50 Then
            MsgBox("没注册只能使用1-50行")
            Exit Sub
        End If

        ' Each function has already said what went wrong when it returns 0.
        If get_Excel_define_file() = 1 AndAlso get_data() = 1 Then
            ' Reset on every successful start, before the session window opens.
            myCnt = 1
            Me.Hide()
            If bCB2 Then
                Form4.Show()
            Else
                Form3.Show()
            End If
        End If
    End Sub

End Class
