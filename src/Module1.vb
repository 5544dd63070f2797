' Loads a word or sentence list from an Excel worksheet into shared module-level arrays, and plays
' pronunciations fetched from an online dictionary. get_Excel_define_file must run first. It reads
' the definition file at pf and fills the workbook path, sheet number and column numbers. get_data
' then uses these to open the sheet and read rows iBG to iED into the parallel arrays myWord,
' myExpl, myDate, myColor and myInt, starting at index 1. bCB1, bCB2, bCB3, iBG and iED must be
' set before these calls, and both functions add to the header text myString.
Imports Microsoft.Office.Interop
Imports System.Xml
Imports WMPLib
Module Module1
    '带有数字标号的控件数组，用于观察写入
    Public bN(10) As Button
    Public bE(10) As Button
    Public tC(10) As TextBox
    Public bC(10) As Button
    Public bP(10) As Button
    Public pS(10) As PictureBox
    '公共请求
    Public myBook As Excel.Workbook
    Public mySheet As Excel.Worksheet
    Public myCnt As Integer '定义一个计数器

    Public myInt() As Integer '定义数组和行数组
    Public myWord() As String   '定义单词或短语变量数组
    Public myExpl() As String   '定义解释变量数组
    Public myColor() As Boolean '定义是否陌生化颜色显示
    Public myRow() As Integer   '定义单元格行数组
    Public myDate() As String   '定义上次记忆日期

    Public myTotal As Integer
    Public sUnit() As String    '定义目录单元数组
    Public iUnit() As Integer   '定义目录单元对应行数组
    '下面是存放在定义文件中的数据
    Public myE As Integer   '定义英文单词列的列号
    ''' <summary>
    ''' myC(0) holds the number of explanation columns, and the column numbers sit at indices 1
    ''' through myC(0).
    ''' </summary>
    Public myC() As Integer '定义中文解释【语法结构】的列号 可能有多列
    Public myF As Integer   '定义是否陌生化列的列号
    Public pf As String     '定义说明文档所在目录地址
    Public eStr As String   '表格识别字符串
    Public mySheetNu As Integer '根据存放目录，定义工作表号
    Public iBG As Integer   '开始行
    Public iED As Integer   '终止行
    Public bCB1 As Boolean  '顺序
    Public bCB2 As Boolean  '默写
    Public bCB3 As Boolean  '没掌握
    Public bCB4 As Boolean  '自测
    Public iMo As Integer   '记忆曲线时，每天的访问记录
    Public dMo As Integer   '上次复习的日期
    Public netStatus As Boolean '是否联网
    Public iLenth As Integer    '平均长度
    Public myString As String   '单词卡片标识串
    Public iTotal As Long   '查询词或句的总累计长度    
    Public iLastline As Integer '最后所在行号
    Public bZhuce As Boolean    '是否已注册

    ''' <summary>
    ''' Reads six pipe-delimited lines in a fixed order: workbook path|sheet number|unit name, then
    ''' English column, explanation columns, flag column, last row and review-date column. Returns
    ''' 1, or shows a message and returns 0 if a line is missing or a field is not numeric; the
    ''' reader is closed on both paths.
    ''' </summary>
    Function get_Excel_define_file() As Integer    '获取表格定义文件
        Dim i As Integer '计数器
        Dim tmpNor As String    '保存每行一维临时数据
        Dim sr As IO.StreamReader = Nothing   '定义文件读入变量
        Dim tmpA As Array      '保存每一维临时分解数组
        Try
            iTotal = 0  '初始化句子累计长度为0
            sr = New IO.StreamReader(pf, System.Text.Encoding.Default)  '定义读取的文件以及编码
            '下面的行读取表格文件地址以及操作表号
            tmpNor = sr.ReadLine
            tmpA = Split(tmpNor, "|")
            eStr = tmpA(0)
            mySheetNu = tmpA(1)
            '下面的行设置记录表头提示信息
            myString = ""
            ' For example, bCB1 True, bCB2 False, unit "U1", iBG 1 and iED 20 give "顺序学习U1中的第 1到
            ' 20个", because Str puts a leading space before positive numbers.
            If bCB1 = True Then myString = myString & "顺序" Else myString = myString & "随机"
            If bCB2 = True Then myString = myString & "默写" Else myString = myString & "学习"
            myString = myString + tmpA(2) + "中的第" + Str(iBG) + "到" + Str(iED) + "个"
            If bCB3 = True Then myString = myString & "以前不会的"
            '下面的行读取英文单词或词组列号
            tmpNor = sr.ReadLine
            tmpA = Split(tmpNor, "|")
            myE = tmpA(0)
            '下面的行读取中文或语法结构列号
            tmpNor = sr.ReadLine
            tmpA = Split(tmpNor, "|")
            ' The final split field is never stored, so a column is read only if a separator
            ' follows it. For example, "5|6|" gives myC(0)=2, myC(1)=5 and myC(2)=6.
            ReDim myC(tmpA.Length - 1)
            For i = 1 To tmpA.Length - 1
                myC(i) = tmpA(i - 1)
            Next i
            myC(0) = tmpA.Length - 1    '用于表明有多少列
            '下面的行读取陌生化列号
            tmpNor = sr.ReadLine
            tmpA = Split(tmpNor, "|")
            myF = tmpA(0)
            '下面的行读取最后行号
            tmpNor = sr.ReadLine
            tmpA = Split(tmpNor, "|")
            iLastline = tmpA(0)
            '下面的行读取上次复习日期列号
            tmpNor = sr.ReadLine
            tmpA = Split(tmpNor, "|")
            dMo = tmpA(0)
            '下面是关闭文件，赋返回值
            sr.Close()
            get_Excel_define_file = 1
        Catch ex As Exception
            If sr IsNot Nothing Then sr.Close()
            MsgBox("电子表格说明文档错误，请核实！")
            get_Excel_define_file = 0
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 once the rows are loaded and myTotal, iTotal and iLenth are set, or 0 after a
    ''' message.
    ''' </summary>
    Function get_data() As Integer    '获取数据,并返回数量
        Dim i As Integer    '计数器
        Dim myB As Integer  '开始行
        Dim myEnd As Integer  '终止行
        Dim myL As Integer  '数组长度
        Dim t, z As Integer   '临时计数器
        myTotal = 0 '初始化总数为0
        iTotal = 0 '初始化累计标题长度为0
        Try
            ' GetObject with a file path binds to that workbook through Excel's COM automation.
            myBook = GetObject(eStr) '定义工作簿
            mySheet = myBook.Sheets(mySheetNu) '定义工作表
            myCnt = 1 '定义数组的起始括号0
            myB = iBG    '起始行
            myEnd = iED  ' 终止行
            myL = myEnd - myB + 1 '定义数组长度
            ' Arrays are sized myL+1 so that indices 1 to myL are used; index 0 stays unused.
            ReDim myInt(myL), myRow(myL), myWord(myL), myExpl(myL), myColor(myL), myDate(myL)
            '下面选择随机数
            If bCB1 = False Then
                For i = 1 To myL
                    Randomize()
' Rnd is in [0,1), and assigning to Integer rounds, so values span myB to myEnd. For example, iBG
' 3 and iED 5 give 3+Rnd*2, rounded to 3, 4 or 5. A duplicate jumps back to Start and redraws, so
' the loop ends with a shuffled permutation of every row in the range.
Start:              myInt(i) = (Rnd() * (myEnd - myB) + myB)
                    For t = 1 To i - 1    '下面一段用于判断重复，如果有重复则重新生成随机数
'生成随机数赋值
                        If myInt(t) = myInt(i) Then '如果有重复
                            GoTo Start
                        End If
                    Next t
                Next i
            Else
                For i = 1 To myL
                    myInt(i) = myB + i - 1
                Next
            End If
            i = 1   '先回到起始括号
            z = 1
            Do While i <= myL  '一直循环到myL个生成随机数，其中会有排除冲突随机数的循环
                ' Keeps only rows whose flag cell is "1" and packs them down to index z, so only
                ' the first myTotal entries are filled.
                If bCB3 = True Then
                    If mySheet.Cells(myInt(i), myF).value = "1" Then    '2010年8月26日新增设置
                        myTotal = myTotal + 1   '总数加1
                        myWord(z) = mySheet.Cells(myInt(i), myE).value
                        myDate(z) = mySheet.Cells(myInt(i), dMo).value
                        myColor(z) = True
                        t = 1
                        ' An empty English cell makes the loop walk upward until a non-empty one,
                        ' so a continuation row takes the word and date of the entry above.
                        Do While myWord(z) = ""   '找到解释不为空的单元格
                            myWord(z) = mySheet.Cells(myInt(i) - t, myE).value
                            myDate(z) = mySheet.Cells(myInt(i) - t, dMo).value
                            t = t + 1
                        Loop
                        iTotal = iTotal + myWord(z).Length
                        t = 1
                        myExpl(z) = ""
                        Do While t <= myC(0)
                            myExpl(z) = myExpl(z) + mySheet.Cells(myInt(i), myC(t)).value
                            t = t + 1
                        Loop
                        ' z never runs ahead of i, so overwriting myInt(z) cannot lose a row that
                        ' is still unread.
                        myInt(z) = myInt(i)
                        z = z + 1
                    End If
                Else
                    myWord(i) = mySheet.Cells(myInt(i), myE).value
                    myDate(i) = mySheet.Cells(myInt(i), dMo).value
                    t = 1   '回到第一个中文解释所在列
                    myExpl(i) = ""  '先全部置空
                    Do While t <= myC(0)
                        myExpl(i) = myExpl(i) + mySheet.Cells(myInt(i), myC(t)).value
                        t = t + 1
                    Loop
                    t = 1   '回到第一个中文所在行
                    ' Here the walk upward happens only when the row has an explanation. A row
                    ' with neither stays empty at index i and is not counted.
                    Do While myWord(i) = "" And myExpl(i) <> ""
                        myWord(i) = mySheet.Cells(myInt(i) - t, myE).value
                        myDate(i) = mySheet.Cells(myInt(i) - t, dMo).value
                        t = t + 1
                    Loop
                    If mySheet.Cells(myInt(i), myF).value = 1 Then '如果是陌生化的单词
                        myColor(i) = True
                    End If
                    If myWord(i) <> "" Then
                        myTotal = myTotal + 1 '总数加1
                        iTotal = iTotal + myWord(i).Length
                    End If
                End If
                i = i + 1
            Loop
            '计算平均每行长度
            iLenth = CInt(iTotal / myTotal)
            If iLenth > 15 Then myString = myString & "句子，" Else myString = myString & "单词或短语，"
            myString = myString & "共" & Str(myTotal) & "行。"
            get_data = 1
        Catch ex As Exception
            ' Str(i) shows how far the row loop got before the failure.
            MsgBox("电子表格文件错误或无数据，请核实！" & Str(i))
            get_data = 0
            Exit Function
        End Try
    End Function
    '字符串模糊比较
    Function intStrComp(ByRef myStr1 As String, ByRef myStr2 As String) As Integer  '比较时不考虑多个空格等问题
        Dim i As Integer    '计数器
        Dim myS1 As String = ""  '用于保存比较字符串1
        Dim myS2 As String = ""  '用于保存比较字符串2
        Dim myStr1a() As String = Split(myStr1, " ")
        Dim myStr2a() As String = Split(myStr2, " ")
        For i = 0 To myStr1a.Length - 1   '此方法可用于单词和句子的模糊比较
            If myStr1a(i) <> "" Then myS1 = myS1 & " " & Trim(myStr1a(i))
        Next i
        For i = 0 To myStr2a.Length - 1   '此方法可用于单词和句子的模糊比较
            If myStr2a(i) <> "" Then myS2 = myS2 & " " & Trim(myStr2a(i))
        Next i
        intStrComp = StrComp(myS1, myS2)
    End Function
    '比较上一次的时间，如果大于两天 则重新将陌生化置为1。
    Function DetermineNumberofDays(ByRef myD1 As Date) As Integer
        Dim myD2 As Date = CDate("1/1/2007") '定义起始时间,初始可以是任何时间
        Dim myD3 As TimeSpan    '获取时间差
        Try
            myD2 = myD1
        Catch ex As Exception
        End Try
        ' TimeSpan.Days counts whole days and truncates, so 2.9 days returns 2 and a future date
        ' gives a negative value.
        myD3 = Now.Subtract(myD2)
        Return myD3.Days
    End Function

    '下面是单词发音，可播放一个单词，也可以播放一个句子，关键在于json处理
    Function PlaySound(ByRef j As Integer) As Integer   '播放单词
        Dim mp3Node As DataRow      '定义mp3控件结点
        Dim sUrl As String      'mp3所在的url
        Dim ds As New DataSet   '定义数据集
        Dim dictURI As String
        Try
            '这里要注意，选择查询的关键字，有可能是单词或短语，也可能是句子，该怎么区分呢
            '如果有空格，并且大于256个字符，则cn字典的查询是失败的
            dictURI = "http://dict.cn/ws.php?utf8=true&q=" & Uri.EscapeDataString(myWord(j).Trim)    '构造查询url
            Dim xs As New XmlReaderSettings
            xs.DtdProcessing = DtdProcessing.Prohibit   '禁止DTD，防止外部实体
            Using xr As XmlReader = XmlReader.Create(dictURI, xs)
                ds.ReadXml(xr)
            End Using
            ' If the response has no table or no row, this throws and the function returns 0.
            mp3Node = ds.Tables(0).Rows(0)  '定义数据集的第0表的第0行
            ' A null audio field becomes an empty URL, so the player gets no source but the
            ' function still returns 1.
            sUrl = IIf(IsDBNull(mp3Node("audio")), "", mp3Node("audio"))   '定义mp3的url
            ds.Dispose()    '回收内存 释放资源
            Dim mp3Player As New WindowsMediaPlayerClass
            mp3Player.URL = sUrl    '定义url源
            mp3Player.play()    '播放
            PlaySound = 1
        Catch ex As Exception
            PlaySound = 0
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Does the same lookup for the string passed in, without escaping it. A result of 1 shows that
    ''' the service answered with a readable record.
    ''' </summary>
    Function PlaySound_TestNet(ByRef j As String) As Integer    '测试联网是否有效
        Dim mp3Node As DataRow      '定义mp3控件结点
        Dim sUrl As String      'mp3所在的url
        Dim ds As New DataSet   '定义数据集
        Dim dictURI As String
        Try
            '这里要注意，选择查询的关键字，有可能是单词或短语，也可能是句子，该怎么区分呢
            '如果有空格，并且大于256个字符，则cn字典的查询是失败的
            dictURI = "http://dict.cn/ws.php?utf8=true&q=" & j.Trim    '构造查询url
            Dim xs As New XmlReaderSettings
            xs.DtdProcessing = DtdProcessing.Prohibit   '禁止DTD，防止外部实体
            Using xr As XmlReader = XmlReader.Create(dictURI, xs)
                ds.ReadXml(xr)
            End Using
            mp3Node = ds.Tables(0).Rows(0)  '定义数据集的第0表的第0行
            sUrl = IIf(IsDBNull(mp3Node("audio")), "", mp3Node("audio"))   '定义mp3的url
            ds.Dispose()    '回收内存 释放资源
            Dim mp3Player As New WindowsMediaPlayerClass
            mp3Player.URL = sUrl    '定义url源
            mp3Player.play()    '播放
            PlaySound_TestNet = 1
        Catch ex As Exception
            PlaySound_TestNet = 0
            Exit Function
        End Try
    End Function

End Module
