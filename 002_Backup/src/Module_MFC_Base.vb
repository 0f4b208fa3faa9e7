Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Math
Imports Microsoft.Win32
Imports System.Media
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Windows.Forms.Cursors
Module Module_MFC_Base

#Region "通用公共常量"

    ''' <summary>
    ''' 「提示信息」
    ''' </summary>
    ''' <remarks> MFC Library(ver 解决方案))
    ''' </remarks>

    Public Title_Normal = "「提示信息」"
    Public Title_Error = "「运行出错」"
    Public Title_Question = "「请您回答」"

#End Region

#Region "通用层级 0.01 函数"
    Private Module_Name As String = "Module_MFC_Base"

    ''' <summary>
    ''' 退出程序函数
    ''' </summary>
    ''' <remarks> 代码行数【 3 】(MFC Library(ver 解决方案)) 
    ''' </remarks>
    Public Sub MFC_End()
        On Error GoTo MFC_End_Error

        End

MFC_End_Error:
    End Sub

    ''' <summary>
    ''' 错误提示函数
    ''' </summary>
    ''' <param name="Area_Name">指向错误所在的子程序或函数的名称</param>
    ''' <param name="Module_Name">指向错误所在的模块名称,不加类型后缀.vb</param>
    ''' <param name="Prompt">具体错误描述</param>
    ''' <returns>Integer:返回终止、重试或忽略按钮所点击的数值</returns>
    ''' <remarks> 代码行数【 4 】(MFC Library(ver 解决方案)) 
    ''' </remarks>
    Public Function MFC_ErrorPrompt(ByVal Area_Name As String, ByVal Module_Name As String, ByVal Prompt As String) As Integer
        On Error GoTo MFC_ErrorPrompt_Error

        ' The result is the MsgBoxResult of the Abort, Retry or Ignore button, with Retry as the
        ' default. If showing the box fails, the result is 0.
        MFC_ErrorPrompt = MsgBox("[" & Module_Name & "." & Area_Name & "]" & Prompt, vbCritical + MsgBoxStyle.AbortRetryIgnore + vbDefaultButton2, Title_Error)

        Exit Function
MFC_ErrorPrompt_Error:

    End Function

    ''' <summary>
    ''' 标注内容函数
    ''' </summary>
    ''' <param name="Text">需要标注的内容</param>
    ''' <returns></returns>
    ''' <remarks> 代码行数【 2 】(MFC Library(ver 解决方案)) 
    ''' </remarks>
    Public Function MFC_Mark(ByVal Text As String) As String
        On Error GoTo MFC_Mark_Error

        ' This wraps the text between a fixed opening and closing mark. The conversion and launch
        ' helpers use it to set the input apart in their error messages.
        MFC_Mark = Chr(-24144) & Text & Chr(-24143)

        Exit Function
MFC_Mark_Error:

    End Function

    ''' <summary>
    ''' 释放托管资源函数
    ''' </summary>
    ''' <param name="The_Object">需要释放的托管资源对象</param>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    ''' <remarks> 代码行数【 4 】(MFC Library(ver 解决方案)) 
    ''' </remarks>
    Public Function MFC_Dispose(ByRef The_Object As Object) As Boolean
        On Error GoTo MFC_Dispose_Err

        MFC_Dispose = True
        If The_Object Is Nothing Then Exit Function

        The_Object.Dispose()
        The_Object = Nothing

        Exit Function
' Resume Next continues after the failing statement. A Dispose that throws still reaches the line
' that clears the caller's variable, and the result stays False.
MFC_Dispose_Err:
        MFC_Dispose = False
        Resume Next
    End Function

    ''' <summary>
    ''' 释放COM对象函数
    ''' </summary>
    ''' <param name="The_Object">存储 COM 对象中数据的变量</param>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    ''' <remarks> 代码行数【 4 】(MFC Library(ver 解决方案)) 
    ''' </remarks>
    Public Function MFC_FreeComObject(ByRef The_Object As Object) As Boolean
        On Error GoTo MFC_FreeComObject_Err
        MFC_FreeComObject = True

        If The_Object Is Nothing Then Exit Function
        If System.Runtime.InteropServices.Marshal.IsComObject(The_Object) = True Then
            ' Each ReleaseComObject call drops one reference the runtime wrapper holds and returns
            ' the count still held. Looping until it reaches zero releases every reference this
            ' process took on the COM object, not just one.
            While System.Runtime.InteropServices.Marshal.ReleaseComObject(The_Object) > 0
            End While
        End If
        The_Object = Nothing

        Exit Function
' As in MFC_Dispose, Resume Next lets the reference be cleared even when a release call fails,
' while the result stays False.
MFC_FreeComObject_Err:
        MFC_FreeComObject = False
        Resume Next
    End Function

    ''' <summary>
    ''' 鼠标为休息状态函数
    ''' </summary>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    ''' <remarks> 代码行数【 3 】(MFC Library(ver 解决方案)) 
    ''' </remarks>
    Public Function MFC_MouseFree() As Boolean
        On Error GoTo MFC_MouseFree_Err

        ' The result is False unless the cursor assignment completes.
        MFC_MouseFree = False
        Cursor.Current = Cursors.Default

        Return True
MFC_MouseFree_Err:
        MFC_MouseFree = False
    End Function

    ''' <summary>
    ''' 鼠标为忙碌状态函数
    ''' </summary>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    ''' <remarks> 代码行数【 3 】(MFC Library(ver 解决方案)) 
    ''' </remarks>
    Public Function MFC_MouseBusy() As Boolean
        On Error GoTo MFC_MouseBusy_Err

        MFC_MouseBusy = False
        Cursor.Current = Cursors.WaitCursor

        Return True

MFC_MouseBusy_Err:
        MFC_MouseBusy = False
    End Function

    ''' <summary>
    ''' 返回一个指定范围的整数随机数
    ''' </summary>
    ''' <param name="LowerBound">范围的下边界</param>
    ''' <param name="UpperBound">范围的上边界</param>
    ''' <returns>Integer:返回一个指定范围的整数随机数</returns>
    ''' <remarks> 代码行数【 3 】(MFC Library(ver 解决方案)) 
    ''' </remarks>
    Public Function MFC_RndBoundNumber(ByVal LowerBound As Integer, ByVal UpperBound As Integer) As Integer
        On Error GoTo MFC_RndBoundNumber_Error
        Randomize()
        ' Rnd returns a value from 0 up to but not including 1, so the result covers LowerBound to
        ' UpperBound inclusive. With (1, 24), Rnd 0.999 gives Int(24.976) = 24. Randomize reseeds
        ' from the system timer on every call.
        MFC_RndBoundNumber = Int((UpperBound - LowerBound + 1) * Rnd() + LowerBound)

        Exit Function
MFC_RndBoundNumber_Error:

    End Function

    ''' <summary>
    ''' 获取应用程序所在目录函数
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks> 代码行数【 3 】(MFC Library(ver 解决方案)) 
    ''' </remarks>
    Public Function MFC_GetAppPath() As String
        On Error GoTo MFC_GetAppPath_Error
        MFC_GetAppPath = ""

        MFC_GetAppPath = My.Application.Info.DirectoryPath

        Exit Function

MFC_GetAppPath_Error:

    End Function

    ''' <summary>
    ''' 产生一个指定长度,不包含数字0和1的随机文本
    ''' </summary>
    ''' <param name="Text_Length">需要的文本长度</param>
    ''' <param name="FirstCharMust_NotNumeric">第一个字符是否不能是数字</param>
    ''' <returns></returns>
    ''' <remarks> 代码行数【 6 】(MFC Library(ver 解决方案)) 
    ''' </remarks>
    Public Function MFC_RndText(ByVal Text_Length As Integer, ByVal FirstCharMust_NotNumeric As Boolean) As String
        On Error GoTo MFC_RndText_Error
        Dim i As Integer
        MFC_RndText = ""

        ' A zero or negative length returns an empty string.
        If Text_Length <= 0 Then Exit Function

        If FirstCharMust_NotNumeric = True Then
            ' The letter set leaves out L and O, and the digit set leaves out 0 and 1, which gives
            ' 24 letters and 32 characters in all. The bounds 24 and 32 must match these string
            ' lengths.
            MFC_RndText = Mid("ABCDEFGHIJKMNPQRSTUVWXYZ", MFC_RndBoundNumber(1, 24), 1)
        Else
            MFC_RndText = Mid("ABCDEFGHIJKMNPQRSTUVWXYZ23456789", MFC_RndBoundNumber(1, 32), 1)
        End If

        For i = 2 To Text_Length
            MFC_RndText = MFC_RndText & Mid("ABCDEFGHIJKMNPQRSTUVWXYZ23456789", MFC_RndBoundNumber(1, 32), 1)
        Next

        Exit Function
MFC_RndText_Error:

    End Function

    ''' <summary>
    ''' 文本分隔函数
    ''' </summary>
    ''' <param name="Text">要分隔的文本内容</param>
    ''' <param name="Index">分隔后要返回的位置</param>
    ''' <param name="CompartChar">用于分隔的字符</param>
    ''' <returns>返回分隔后指定位置的文本内容</returns>
    ''' <remarks></remarks>
    Public Function MFC_TextCompart(ByVal Text As String, ByVal Index As Integer, Optional ByVal CompartChar As String = ",") As String
        On Error GoTo MFC_TextCompart_Error
        Dim Parts() As String
        MFC_TextCompart = ""
        ' Index is 1-based. Index 0 or less, or past the last piece, returns "". ("a,b,c", 2)
        ' returns "b". The split uses binary comparison, so case matters for CompartChar.
        If Index <= 0 Then Exit Function

        Parts = Split(Text, CompartChar, , vbBinaryCompare)

        If Parts.GetUpperBound(0) < 0 Then
            Parts = Nothing
            Exit Function
        End If

        If Index - 1 > Parts.GetUpperBound(0) Then
            Parts = Nothing
            Exit Function
        End If

        MFC_TextCompart = Parts(Index - 1)
        Parts = Nothing

        Exit Function
MFC_TextCompart_Error:

    End Function

    ''' <summary>
    ''' 清除文本空格
    ''' </summary>
    ''' <param name="Text">要清除的文本内容</param>
    ''' <returns>返回已清除文本内容的文本</returns>
    ''' <remarks></remarks>
    Public Function MFC_TextClearSpace(ByVal Text As String) As String
        On Error GoTo MFC_TextClearSpace_Error
        MFC_TextClearSpace = ""
        If Text = "" Then Exit Function

        ' The full-width space is removed first and then the ASCII space, so text mixing both
        ' widths comes out with no spaces.
        MFC_TextClearSpace = MFC_Replace(Text, "　", "", 1, -1, CompareMethod.Text)
        MFC_TextClearSpace = MFC_Replace(MFC_TextClearSpace, " ", "", 1, -1, CompareMethod.Text)

        Exit Function
MFC_TextClearSpace_Error:

    End Function

    ''' <summary>
    ''' 将数字为主的结尾文本加一因子
    ''' </summary>
    ''' <param name="Text">被加一因子的文本,该文本为数字结尾</param>
    ''' <returns>增加一因子后的文本,如果出错或数据溢出则返回源文本</returns>
    ''' <remarks></remarks>
    Public Function MFC_TextAddOne(ByVal Text As String) As String
        On Error GoTo MFC_TextAddOne_Error

        Dim Num As String, Str As String, A As Integer
        ' The result is set before trimming. Blank text, or text that doesn't end in a digit,
        ' comes back exactly as passed, surrounding spaces included.
        MFC_TextAddOne = Text
        If Trim(Text) = "" Then Exit Function
        Text = Trim(Text)
        Num = ""
        Str = ""

        ' This walks back from the last character and collects only the trailing run of digits.
        ' "AB12C34" yields Num "34".
        For A = Len(Text) To 1 Step -1
            Str = Mid(Text, A, 1)
            If InStr(1, "0123456789", Str, CompareMethod.Text) <= 0 Then Exit For
            Num = Str & Num
        Next

        If Num = "" Then Exit Function

        If MFC_CanToDecimal(Num) = False Then Exit Function

        ' Adding one to Decimal.MaxValue would overflow, so the text is returned unchanged
        ' instead.
        If MFC_ToDecimal(Num) = Decimal.MaxValue Then Exit Function

        Dim De As String

        De = (MFC_ToDecimal(Num) + 1).ToString.Trim

        ' The prefix is kept and the new number is left-padded with zeros to the old digit count.
        ' "A009" gives Num "009" and De "10", so one zero is added and the result is "A010". "A99"
        ' gives De "100"; the pad count is -1, so no zeros are added and the result is "A100".
        If Len(Text) - Len(Num) >= 0 Then
            MFC_TextAddOne = Left(Text, Len(Text) - Len(Num)) & MFC_TextAmountChar("0", Len(Num) - Len(De)) & De
        End If

        Exit Function

MFC_TextAddOne_Error:

    End Function

    ''' <summary>
    ''' 获取指定字符数量的文本
    ''' </summary>
    ''' <param name="Text">被分隔的文本内容</param>
    ''' <param name="Count">被分隔的字符数量</param>
    ''' <returns>返回包含指定字符数量的文本,比如:参数值 =「Text」,「5」,返回「TextT」;参数值 =「T」,「3」,返回「TTT」</returns>
    ''' <remarks></remarks>
    Public Function MFC_TextAmountChar(ByVal Text As String, ByVal Count As Integer) As String
        On Error GoTo MFC_TextAmountChar_Error
        MFC_TextAmountChar = ""
        Dim A As Integer

        ' A Count of 0 or less returns "". ("T", 3) gives "TTT".
        For A = 1 To Count
            MFC_TextAmountChar = MFC_TextAmountChar & Text
        Next

        Exit Function
MFC_TextAmountChar_Error:

    End Function

    ''' <summary>
    ''' 将内容按数字格式相应转换后并返回
    ''' </summary>
    ''' <param name="Text">被转换的文本内容</param>
    ''' <param name="OnlyHold_NumericChar">是否只保留数字字符,Text为 False:默认值</param>
    ''' <returns>返回包含数字格式后的文本内容</returns>
    ''' <remarks></remarks>
    Public Function MFC_TextConversionToNumeric(ByVal Text As String, Optional ByVal OnlyHold_NumericChar As Boolean = False) As String
        On Error GoTo MFC_TextConversionToNumeric_Error

        Dim Text_Length As Integer, Str As String, A As Integer, B As Integer
        MFC_TextConversionToNumeric = ""

        If Trim(Text) = "" Then Exit Function

        ' Both ASCII and full-width commas are stripped before mapping, so thousands separators
        ' never reach the output.
        Text = Trim(Text) : Text = MFC_Replace(Text, ",", "", 1, -1, CompareMethod.Text) : Text = MFC_Replace(Text, "，", "", 1, -1, CompareMethod.Text)

        Text_Length = Len(Text) : B = 0

        For A = 1 To Text_Length

            Str = Mid(Text, A, 1)

            B = InStr(1, "0123456789.-Ee+０１２３４５６７８９。－Ｅｅ＋", Str)

            If B > 0 Then

                ' The lookup and mapping strings must stay the same length and in the same order.
                ' Position B in the first string picks the ASCII equivalent at position B in the
                ' second, so full-width digits, signs and "。" become ASCII. For example, "１,２３４。５"
                ' becomes "1234.5".
                Str = Mid("0123456789.-Ee+0123456789.-Ee+", B, 1)

                MFC_TextConversionToNumeric = MFC_TextConversionToNumeric & Str
            Else
                ' With OnlyHold_NumericChar True, characters outside the lookup string are
                ' dropped. Otherwise they are kept as they are.
                If OnlyHold_NumericChar = True Then

                Else
                    MFC_TextConversionToNumeric = MFC_TextConversionToNumeric & Str
                End If
            End If
        Next

        Exit Function

MFC_TextConversionToNumeric_Error:

    End Function

    ''' <summary>
    ''' 将内容按日期格式相应转换后并返回
    ''' </summary>
    ''' <param name="Text">被转换的文本内容</param>
    ''' <param name="OnlyHold_DateChar">是否只保留数字及分隔符,Text为 False:默认值</param>
    ''' <returns>返回包含日期格式后的文本内容</returns>
    ''' <remarks></remarks>
    Public Function MFC_TextConversionToDateTime(ByVal Text As String, Optional ByVal OnlyHold_DateChar As Boolean = False) As String
        On Error GoTo MFC_TextConversionToDateTime_Error

        Dim Text_Length As Integer, Str As String, A As Integer, B As Integer
        MFC_TextConversionToDateTime = ""

        If Trim(Text) = "" Then Exit Function

        Text = Trim(Text)

        Text_Length = Len(Text) : B = 0

        For A = 1 To Text_Length

            Str = Mid(Text, A, 1)

            B = InStr(1, " 0123456789-:　０１２３４５６７８９－：", Str)

            If B > 0 Then

                ' This uses the same positional mapping as the numeric version. The full-width
                ' space maps to an ASCII space, and full-width digits, "－" and "：" map to ASCII.
                ' For example, "１２：３０" becomes "12:30".
                Str = Mid(" 0123456789-: 0123456789-:", B, 1)

                MFC_TextConversionToDateTime = MFC_TextConversionToDateTime & Str
            Else
                If OnlyHold_DateChar = True Then

                Else
                    MFC_TextConversionToDateTime = MFC_TextConversionToDateTime & Str
                End If
            End If
        Next

        Exit Function

MFC_TextConversionToDateTime_Error:

    End Function

    ''' <summary>
    ''' 获得指定字符在目标文本中所包含的数量
    ''' </summary>
    ''' <param name="Text">目标文本</param>
    ''' <param name="Include_Char">包含在目标文本中的指定字符</param>
    ''' <returns>返回包含指定字符在目标文本中所包含的数量</returns>
    ''' <remarks></remarks>
    Public Function MFC_TextIncludeCharCount(ByVal Text As String, ByVal Include_Char As String) As Integer
        On Error GoTo MFC_TextIncludeCharCount_Error
        MFC_TextIncludeCharCount = 0

        If Include_Char = "" Then Exit Function

        Dim ch As String, A As Integer
        ch = ""

        For A = 1 To Len(Text)

            ch = Mid(Text, A, Len(Include_Char))

            If ch = Include_Char Then
                MFC_TextIncludeCharCount = MFC_TextIncludeCharCount + 1

                ' After a match the index skips past it, so matches never overlap. "aaa" counted
                ' for "aa" gives 1, not 2. The Next still adds the final 1.
                A = A + Len(Include_Char) - 1
            End If
        Next

        Exit Function

MFC_TextIncludeCharCount_Error:

    End Function

    ''' <summary>
    ''' 获得指定字符在目标文本中的位置
    ''' </summary>
    ''' <param name="Text">目标文本</param>
    ''' <param name="Include_Char">包含在目标文本中的指定字符</param>
    ''' <param name="The_Count">指定第几个</param>
    ''' <returns>返回包含指定字符在目标文本中所处的位置索引号</returns>
    ''' <remarks></remarks>
    Public Function MFC_TextIncludeCharPositionByCount(ByVal Text As String, ByVal Include_Char As String, ByVal The_Count As Integer) As Integer
        On Error GoTo MFC_TextIncludeCharPositionByCount_Error
        MFC_TextIncludeCharPositionByCount = 0

        If Include_Char = "" Then Exit Function

        Dim ch As String, A As Integer, ThisCount As Integer
        ch = ""

        For A = 1 To Len(Text)

            ch = Mid(Text, A, Len(Include_Char))

            If ch = Include_Char Then
                ThisCount = ThisCount + 1

                ' The_Count is 1-based, and the result is the position where that match starts.
                ' ("a,b,c", ",", 2) returns 4. No such match, or The_Count of 0 or less, returns
                ' 0.
                If ThisCount = The_Count Then
                    MFC_TextIncludeCharPositionByCount = A
                    Exit Function
                End If
                ' As in MFC_TextIncludeCharCount, the skip keeps matches from overlapping.
                A = A + Len(Include_Char) - 1
            End If
        Next

        Exit Function

MFC_TextIncludeCharPositionByCount_Error:

    End Function

    ''' <summary>
    ''' 整理通配符
    ''' </summary>
    ''' <param name="Text">待整理的文本内容</param>
    ''' <returns>返回已整理通配符的文本内容</returns>
    ''' <remarks></remarks>
    Public Function MFC_TextWildcard(ByVal Text As String) As String
        On Error GoTo MFC_TextWildcard_Error
        MFC_TextWildcard = ""
        Dim ch As String, A As Integer

        Text = MFC_TextClearSpace(Text)

        If Text = "" Then
            Exit Function
        End If

        ch = ""
        ' Spaces are removed, then every character is wrapped in "%". "ab c" becomes "%a%b%c%". In
        ' SQL LIKE syntax "%" matches any run of characters, so this pattern matches the
        ' characters in order with anything between them.
        MFC_TextWildcard = "%"

        For A = 1 To Len(Text)
            ch = Mid(Text, A, 1)
            MFC_TextWildcard = MFC_TextWildcard & ch & "%"
        Next

        Exit Function
MFC_TextWildcard_Error:

    End Function

    ''' <summary>
    ''' 向活动应用程序发送一个或多个键盘击键
    ''' </summary>
    ''' <param name="KeyName">需要被发送的按键句柄</param>
    ''' <param name="N">发送几次</param>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    ''' <remarks></remarks>
    Public Function MFC_SendKeys(ByVal KeyName As String, Optional ByVal N As Integer = 1) As Boolean

        On Error GoTo MFC_SendKeys_Error

        Dim A As Integer

        MFC_SendKeys = False

        ' N of 0 or less sends no keys and still returns True.
        For A = 1 To N

            My.Computer.Keyboard.SendKeys(KeyName)

        Next

        Return True

MFC_SendKeys_Error:

    End Function

    ''' <summary>
    ''' 获取文本中的字节数(以GB2312字节为单位）
    ''' </summary>
    ''' <param name="Text">需要获取字节数的文本内容</param>
    ''' <returns>返回一个32位有符号整数，即指定文本内容的字节数。</returns>
    Public Function MFC_TextByteCount(ByVal Text As String) As Integer
        On Error GoTo MFC_TextByteCount_Error
        MFC_TextByteCount = 0
        Dim TextByte() As Byte

        ' Under GB2312 a Chinese character takes two bytes and an ASCII character one, so "a中"
        ' counts 3.
        TextByte = System.Text.Encoding.GetEncoding("GB2312").GetBytes(Text)
        MFC_TextByteCount = TextByte.Length
        TextByte = Nothing

        Exit Function

MFC_TextByteCount_Error:

    End Function

    ''' <summary>
    ''' 获取当前计算机名
    ''' </summary>
    ''' <returns>计算机名称</returns>
    Public Function MFC_ComputerName() As String
        On Error GoTo MFC_ComputerName_Error
        MFC_ComputerName = ""
        MFC_ComputerName = My.Computer.Name

        Exit Function

MFC_ComputerName_Error:

    End Function

    ''' <summary>
    ''' 获取当前登录用户名
    ''' </summary>
    ''' <returns>登录用户名称</returns>
    Public Function MFC_WindowsLoginUserName() As String
        On Error GoTo MFC_WindowsLoginUserName_Error
        MFC_WindowsLoginUserName = ""

        If TypeOf My.User.CurrentPrincipal Is Security.Principal.WindowsPrincipal Then
            Dim C() As String = Split(My.User.Name, "\")
            Return C(1)
        Else
            Return My.User.Name
        End If

MFC_WindowsLoginUserName_Error:

    End Function

    ''' <summary>
    ''' 播放音频文件
    ''' </summary>
    ''' <param name="File">音频文件 .wav</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MFC_MediaSoundPlayer(ByVal File As String) As Boolean
        On Error GoTo MFC_MediaSoundPlayer_Error
        MFC_MediaSoundPlayer = False

        ' A missing file returns False without creating a player.
        If MFC_FileExists(File) = False Then Exit Function
        Dim S As New SoundPlayer(File)
        S.Play()
        MFC_Dispose(S)

        Return True
MFC_MediaSoundPlayer_Error:

    End Function

    ''' <summary>
    ''' 将包含在文本里的数值进行 Integer 转换
    ''' </summary>
    ''' <param name="Text">类型为文本型,可被转换为数值的文本</param>
    ''' <param name="Error_Prompt">当转换出错时:默认执行错误提示 True,不执行错误提示 False</param>
    ''' <returns>返回包含文本数值被转为 Integer 类型后的值;如果转换失败则返回 0</returns>
    ''' <remarks></remarks>
    Public Function MFC_ToInteger(ByVal Text As String, Optional ByVal Error_Prompt As Boolean = True) As Integer
        On Error GoTo MFC_ToInteger_Error

        MFC_ToInteger = 0

        ' Non-numeric text returns 0 with no prompt. Only a numeric value that CInt rejects, such
        ' as one beyond the Integer range, reaches the handler and its message. CInt rounds halves
        ' to even, so "2.5" gives 2.
        If IsNumeric(Text) = False Then Exit Function

        MFC_ToInteger = CInt(Text) : Exit Function

MFC_ToInteger_Error:

        If Error_Prompt = True Then
            MsgBox("函数 MFC_ToInteger() 在将文本" & MFC_Mark(Text) & "转换成 Integer 类型时出错，可能其值超出了允许的范围。", MsgBoxStyle.Critical, Title_Normal)
        End If

    End Function

    ''' <summary>
    ''' 测试包含在文本里的数值是否可转换为 Decimal 精度
    ''' </summary>
    ''' <param name="Text">类型为文本型,可被转换为数值的文本</param>
    ''' <returns>Boolean: 可转换为 Decimal 精度返回 True,不能转换返回 False</returns>
    Public Function MFC_CanToDecimal(ByVal Text As String) As Boolean
        On Error GoTo MFC_CanToDecimal_Error

        MFC_CanToDecimal = False
        If IsNumeric(Text) = False Then Exit Function

        Dim TheNumericValue As Decimal
        ' The value is discarded; the conversion only tests that CDec does not overflow. Failure
        ' leaves the result False.
        TheNumericValue = CDec(Text)
        Return True
MFC_CanToDecimal_Error:

    End Function

    ''' <summary>
    ''' 将包含在文本里的数值进行 Decimal 转换
    ''' </summary>
    ''' <param name="Text">类型为文本型,可被转换为数值的文本</param>
    ''' <param name="Error_Prompt">当转换出错时:默认执行错误提示 True,不执行错误提示 False</param>
    ''' <returns>返回包含文本数值被转为 Decimal 类型后的值;如果转换失败则返回 0 </returns>
    ''' <remarks></remarks>
    Public Function MFC_ToDecimal(ByVal Text As String, Optional ByVal Error_Prompt As Boolean = True) As Decimal
        On Error GoTo MFC_ToDecimal_Error

        MFC_ToDecimal = 0

        If IsNumeric(Text) = False Then Exit Function

        MFC_ToDecimal = CDec(Text) : Exit Function

MFC_ToDecimal_Error:

        If Error_Prompt = True Then
            MsgBox("函数 MFC_ToDecimal() 在将文本" & MFC_Mark(Text) & "转换成 Decimal 类型时出错，可能其值超出了允许的范围。", MsgBoxStyle.Critical, Title_Normal)
        End If

    End Function

    ''' <summary>
    ''' 将文本推送到Windows剪切板内
    ''' </summary>
    ''' <param name="Text">被推送的文本</param>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    ''' <remarks></remarks>
    Public Function MFC_ClipboardSetText(ByVal Text As String) As Boolean
        On Error GoTo MFC_ClipboardSetText_Error

        MFC_ClipboardSetText = False

        ' Empty text returns False and leaves the clipboard as it was.
        If Text = "" Then Exit Function

        My.Computer.Clipboard.SetText(Text)

        Return True

MFC_ClipboardSetText_Error:

    End Function

    ''' <summary>
    ''' 将表示时间的文本格式化
    ''' </summary>
    ''' <param name="The_Text">表示时间的文本</param>
    ''' <returns>返回已被格式化的时间</returns>
    Public Function MFC_FormatDateTimeByText(ByVal The_Text As String) As String
        On Error GoTo MFC_FormatDateTimeByText_Error
        MFC_FormatDateTimeByText = ""

        If IsDate(The_Text) = False Then Exit Function

        ' The text converts under the current culture. A value of exactly midnight is shown as
        ' date only, and any other time includes hours, minutes and seconds.
        Dim The_Date As DateTime = The_Text
        If (Hour(The_Date) = 0 And Minute(The_Date) = 0 And Second(The_Date) = 0) = True Then
            Return Format(The_Date, "yyyy-MM-dd")
        Else
            Return Format(The_Date, "yyyy-MM-dd HH:mm:ss")
        End If

MFC_FormatDateTimeByText_Error:

    End Function

    ''' <summary>
    ''' 将一个日期和/或时间的值格式化为表达式
    ''' </summary>
    ''' <param name="The_Date">类型为日期的变量</param>
    ''' <returns>返回已被格式化的日期和/或时间</returns>
    Public Function MFC_FormatDateTimeByDate(ByVal The_Date As Date) As String
        On Error GoTo MFC_FormatDateTimeByDate_Error
        MFC_FormatDateTimeByDate = ""

        ' A Date equal to the type's default value returns "" rather than a formatted string.
        If The_Date = Nothing Then Exit Function

        If IsDate(The_Date.ToString) = False Then Exit Function

        If (Hour(The_Date) = 0 And Minute(The_Date) = 0 And Second(The_Date) = 0) = True Then
            Return Format(The_Date, "yyyy-MM-dd")
        Else
            Return Format(The_Date, "yyyy-MM-dd HH:mm:ss")
        End If

MFC_FormatDateTimeByDate_Error:

    End Function

    ''' <summary>
    ''' 运行可执行文件
    ''' </summary>
    ''' <param name="PathName">必选。字符串 (String)。希望执行的命令，包括任何必需的自变量。指定的文件必需是可执行文件，其他文件类型使用此参数时会产生错误。</param>
    ''' <param name="Style">可选。整数 (Integer)。WindowStyle 选项之一，在命令执行过程中确定窗体的外观。如果 style 参数被忽略，则窗体最小化并具有焦点。</param>
    ''' <param name="Wait">可选。布尔变量 (Boolean)。默认值 False，这表明命令执行时，不使用同步。</param>
    ''' <param name="Timeout">可选。整数 (Integer)。当 wait 参数为 True 时，timeout 参数指定函数可以等待命令完成的毫秒数。如果命令在 timeout 录之前未完成，函数返回但没有错误。在这种情况下，将不能返回任务 ID。如果省略 timeout 参数，则等待的时间没有限制。</param>
    ''' <param name="Error_Prompt">当出错时:默认不执行错误提示 False,执行错误提示 True</param>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    Public Function MFC_Shell(ByVal PathName As String, Optional ByVal Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional ByVal Wait As Boolean = False _
                              , Optional ByVal Timeout As Integer = -1, Optional ByVal Error_Prompt As Boolean = False) As Boolean
        On Error GoTo MFC_Shell_Error

        MFC_Shell = False
        ' When Wait is True, Timeout -1 waits without limit. When Wait is False, Timeout has no
        ' effect.
        Shell(PathName, Style, Wait, Timeout)
        Return True

MFC_Shell_Error:

        Dim Error_Reason As String = Err.Description
        If Error_Prompt = True Then
            MsgBox("函数 MFC_Shell() 在执行命令" & MFC_Mark(PathName) & "时出错，" & Error_Reason, MsgBoxStyle.Exclamation, Title_Normal)
        End If

    End Function

    ''' <summary>
    ''' 启动一个进程。
    ''' </summary>
    ''' <param name="Open_Text">用于启动进程文件的名称。其可以为可执行文件，也可以为任何其他类型的 Windows 可打开文件。文件名称可包含完整或相对路径限定，必要时可包含任何启动参数。如果文件名称中只包含文件名，则系统将按下列顺序定位该文件：</param>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    ''' <remarks>1. 包含执行文件的目录 2. 父进程目录 3. 32 位系统目录 4. 16 位系统目录 5. 包含 Win32 可执行文件的Windos目录 6. 当前目录 7. PATH环境变量中的目录</remarks>
    Public Function MFC_ProcessStart(ByVal Open_Text As String, Optional ByVal Error_Prompt As Boolean = False) As Boolean
        On Error GoTo MFC_ProcessStart_Error
        Dim Error_Reason As String
        MFC_ProcessStart = False

        Process.Start(Open_Text)

        Return True
MFC_ProcessStart_Error:

        Error_Reason = Err.Description
        If Error_Prompt = True Then
            MsgBox("函数 MFC_ProcessStart() 在打开目标" & MFC_Mark(Open_Text) & "时出错，" & Error_Reason, MsgBoxStyle.Exclamation, Title_Normal)
        End If

    End Function

    ''' <summary>
    ''' 启动一个进程。
    ''' </summary>
    ''' <param name="FileName">类型为文本型,将要启动的应用程序的名称。其可以为可执行文件，也可以为任何其他类型的 Windows 可打开文件。运行可执行文件时，如果不在系统路径下，请提供完整路径或用双引号将其括起。</param>
    ''' <param name="Arguments">类型为文本型,传递给应用程序的一个或多个命令行参数。用双引号将所有路径和文件名的部分括起来。</param>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    ''' <remarks></remarks>
    Public Function MFC_ProcessStartByArguments(ByVal FileName As String, ByVal Arguments As String, Optional ByVal Error_Prompt As Boolean = False) As Boolean
        On Error GoTo MFC_ProcessStartByArguments_Error
        Dim Error_Reason As String
        MFC_ProcessStartByArguments = False

        Process.Start(FileName, Arguments)

        Return True
MFC_ProcessStartByArguments_Error:

        Error_Reason = Err.Description
        If Error_Prompt = True Then
            MsgBox("函数 MFC_ProcessStartByArguments() 在打开目标" & MFC_Mark(FileName & " " & Arguments) & "时出错，" & Error_Reason, MsgBoxStyle.Exclamation, Title_Normal)
        End If

    End Function

    ''' <summary>
    ''' 获取图片的 MD5 值
    ''' </summary>
    ''' <param name="The_Image">包含在指定对象中图片的</param>
    ''' <param name="Error_Prompt">当出错时:默认不执行错误提示 False,执行错误提示 True</param>
    ''' <returns>返回包含指定图片的 MD5 值</returns>
    ''' <remarks></remarks>
    Public Function MFC_GetImageMD5(ByRef The_Image As Image, Optional ByVal Error_Prompt As Boolean = False) As String
        On Error GoTo MFC_GetImageMD5_Error
        Dim Error_Reason As String
        Dim MD5Text As String = ""

        ' Create an Instance of a MemoryStream 
        Dim Buf As IO.MemoryStream = New IO.MemoryStream
        ' Place Corrubed Image into the Memory Stream 
        The_Image.Save(Buf, The_Image.RawFormat)
        ' Create a Byte() Buffer out of the memory stream 
        Dim Inputbuffer() As Byte = Buf.ToArray
        ' Dispose the used object (freeing resources) 
        Buf.Dispose()

        ' MD5(1)=====================================================================================
        ' Create an instance of an MD5 Crypto Service Provider 
        Dim Md5SP As MD5 = MD5.Create
        ' this service provide makes the hash 
        Dim Hash() As Byte = Md5SP.ComputeHash(Inputbuffer)
        ' Can now fix the byte into a string, or whatever 
        Dim s As New StringBuilder

        Dim j As Integer

        For j = 0 To Hash.Length - 1
            ' Each byte becomes two hex digits, so the 16-byte MD5 gives 32 characters,
            ' upper-cased on the next step.
            s.Append(Hash(j).ToString("x2"))
        Next

        MD5Text = s.ToString.ToUpper
        Inputbuffer = Nothing
        Hash = Nothing
        Md5SP.Clear()
        ' MD5(1)=====================================================================================
        s = Nothing

        Return MD5Text
MFC_GetImageMD5_Error:

        Error_Reason = Err.Description
        If Error_Prompt = True Then
            MsgBox("函数 MFC_GetImageMD5() 在验证图像信息时出错，" & Error_Reason, MsgBoxStyle.Exclamation, Title_Normal)
        End If

    End Function

    ''' <summary>
    ''' 返回经过指定次数替换的字符串。
    ''' </summary>
    ''' <param name="Expression">字符串表达式</param>
    ''' <param name="Find">被搜索的字符串</param>
    ''' <param name="Replacement">替换字符串</param>
    ''' <param name="Start">可选项，指定在 Expression 中的子字符串开始位置。缺省值为 1。</param>
    ''' <param name="Count">可选项，指定替换的次数。-1 表示进行所有可能的替换</param>
    ''' <param name="Compare">可选项，指定字符串比较的方法。有关各设置的详细信息，首先请参阅设置部分。</param>
    ''' <returns>返回经过指定次数替换的字符串。</returns>
    Public Function MFC_Replace(ByVal Expression As String, ByVal Find As String, ByVal Replacement As String,
                                         Optional ByVal Start As Integer = 1, Optional ByVal Count As Integer = -1, Optional ByVal Compare As CompareMethod = CompareMethod.Binary) As String
        On Error GoTo MFC_Replace_Error

        MFC_Replace = ""
        ' Nothing or empty input returns "" before Replace is called.
        If Expression = Nothing Then Exit Function
        If Expression = "" Then Exit Function

        MFC_Replace = Expression

        ' All callers here pass Start 1. With a larger Start, Replace returns only the part of the
        ' string from Start onward.
        MFC_Replace = Replace(Expression:=Expression, Find:=Find, Replacement:=Replacement, Start:=Start, Count:=Count, Compare:=Compare)

        Exit Function
MFC_Replace_Error:

    End Function

    ''' <summary>
    ''' 将高于或低于状态的文本转换为小于状态或大于状态
    ''' </summary>
    ''' <param name="Text">被转换的文本</param>
    ''' <returns>已被转换的文本</returns>
    Public Function MFC_LtGt(ByVal Text As String) As String
        On Error GoTo MFC_LtGt_Error
        Dim Text_1 As String
        ' Only angle brackets are escaped. Ampersands pass through unchanged.
        Text_1 = MFC_Replace(Text, "<", "&lt;", 1, -1, CompareMethod.Text)

        MFC_LtGt = MFC_Replace(Text_1, ">", "&gt;", 1, -1, CompareMethod.Text)

        Exit Function
MFC_LtGt_Error:

    End Function

    ''' <summary>
    ''' 获取以「\」结尾的文件夹路径
    ''' </summary>
    ''' <param name="Path">文件夹路径</param>
    ''' <returns>返回以一个「\」结尾的文件夹路径</returns>
    Public Function MFC_FullPath(ByVal Path As String) As String
        On Error GoTo MFC_FullPath_Error
        MFC_FullPath = ""

        ' Every trailing "\" is dropped and exactly one put back, so "C:\A" and "C:\A\" both give
        ' "C:\A\", ready for a file or folder name to be appended.
        MFC_FullPath = Path.TrimEnd("\"c) & "\"

        Exit Function
MFC_FullPath_Error:

    End Function

    ''' <summary>
    ''' 判断文件夹是否存在
    ''' </summary>
    ''' <param name="Path">文件夹路径</param>
    ''' <returns>Boolean:存在返回 True,不存在返回 False</returns>
    Public Function MFC_FolderExists(ByVal Path As String) As Boolean
        On Error GoTo MFC_FolderExists_Error
        MFC_FolderExists = False

        MFC_FolderExists = Directory.Exists(Path)

        Exit Function
MFC_FolderExists_Error:

    End Function

    ''' <summary>
    ''' 判断文件是否存在
    ''' </summary>
    ''' <param name="Path">文件路径</param>
    ''' <returns>Boolean:存在返回 True,不存在返回 False</returns>
    Public Function MFC_FileExists(ByVal Path As String) As Boolean
        On Error GoTo MFC_FileExists_Error
        MFC_FileExists = False

        MFC_FileExists = File.Exists(Path)

        Exit Function
MFC_FileExists_Error:

    End Function

    ''' <summary>
    ''' 创建文件夹,包括所有不存在的上级文件夹
    ''' </summary>
    ''' <param name="Path">文件夹路径</param>
    ''' <param name="Error_Prompt">当出错时:默认不执行错误提示 False,执行错误提示 True</param>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    Public Function MFC_CreatePath(ByVal Path As String, Optional ByVal Error_Prompt As Boolean = False) As Boolean
        On Error GoTo MFC_CreatePath_Error
        Dim Error_Reason As String
        MFC_CreatePath = False

        Directory.CreateDirectory(Path)

        Return True
MFC_CreatePath_Error:

        Error_Reason = Err.Description
        If Error_Prompt = True Then
            MsgBox("函数 MFC_CreatePath() 在创建文件夹" & MFC_Mark(Path) & "时出错，" & Error_Reason, MsgBoxStyle.Exclamation, Title_Normal)
        End If

    End Function

    ''' <summary>
    ''' 删除文件
    ''' </summary>
    ''' <param name="Path">文件路径</param>
    ''' <param name="To_RecycleBin">是否放入回收站:默认直接删除 False,放入回收站 True</param>
    ''' <param name="Error_Prompt">当出错时:默认不执行错误提示 False,执行错误提示 True</param>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    Public Function MFC_DeleteFile(ByVal Path As String, Optional ByVal To_RecycleBin As Boolean = False, Optional ByVal Error_Prompt As Boolean = False) As Boolean
        On Error GoTo MFC_DeleteFile_Error
        Dim Error_Reason As String
        MFC_DeleteFile = False

        If To_RecycleBin = True Then
            My.Computer.FileSystem.DeleteFile(Path, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        Else
            File.Delete(Path)
        End If

        Return True
MFC_DeleteFile_Error:

        Error_Reason = Err.Description
        If Error_Prompt = True Then
            MsgBox("函数 MFC_DeleteFile() 在删除文件" & MFC_Mark(Path) & "时出错，" & Error_Reason, MsgBoxStyle.Exclamation, Title_Normal)
        End If

    End Function

    ''' <summary>
    ''' 复制文件
    ''' </summary>
    ''' <param name="Source">源文件路径</param>
    ''' <param name="Target">目标文件路径,该文件必须不存在</param>
    ''' <param name="Error_Prompt">当出错时:默认不执行错误提示 False,执行错误提示 True</param>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    Public Function MFC_CopyFile(ByVal Source As String, ByVal Target As String, Optional ByVal Error_Prompt As Boolean = False) As Boolean
        On Error GoTo MFC_CopyFile_Error
        Dim Error_Reason As String
        MFC_CopyFile = False

        ' An existing target is not overwritten; callers delete it first.
        File.Copy(Source, Target)

        Return True
MFC_CopyFile_Error:

        Error_Reason = Err.Description
        If Error_Prompt = True Then
            MsgBox("函数 MFC_CopyFile() 在复制文件" & MFC_Mark(Source) & "时出错，" & Error_Reason, MsgBoxStyle.Exclamation, Title_Normal)
        End If

    End Function

    ''' <summary>
    ''' 向 INI 文件的指定节写入键值
    ''' </summary>
    ''' <param name="Section">节名称</param>
    ''' <param name="Key">键名称</param>
    ''' <param name="Value">键值</param>
    ''' <param name="File">INI 文件路径,不存在时自动创建</param>
    ''' <param name="Error_Prompt">当出错时:默认不执行错误提示 False,执行错误提示 True</param>
    ''' <returns>Boolean:成功返回 True,失败返回 False</returns>
    Public Function MFC_PutINI(ByVal Section As String, ByVal Key As String, ByVal Value As String, ByVal File As String, Optional ByVal Error_Prompt As Boolean = False) As Boolean
        On Error GoTo MFC_PutINI_Error
        Dim Error_Reason As String
        Dim Lines As New List(Of String), Line As String, A As Integer
        Dim Key_Index As Integer = -1, Insert_Index As Integer = -1
        MFC_PutINI = False

        If IO.File.Exists(File) = True Then Lines.AddRange(IO.File.ReadAllLines(File, Encoding.Default))

        ' Names compare without regard to case. Insert_Index stays -1 until the section is found;
        ' within it, a new key goes after its last non-blank line, and the search stops at the next
        ' section.
        For A = 0 To Lines.Count - 1
            Line = Trim(Lines(A))
            If Left(Line, 1) = "[" Then
                If Insert_Index >= 0 Then Exit For
                If StrComp(Line, "[" & Section & "]", CompareMethod.Text) = 0 Then Insert_Index = A + 1
            ElseIf Insert_Index >= 0 And Line <> "" Then
                Insert_Index = A + 1
                If StrComp(Trim(MFC_TextCompart(Line, 1, "=")), Key, CompareMethod.Text) = 0 Then
                    Key_Index = A
                    Exit For
                End If
            End If
        Next

        If Key_Index >= 0 Then
            Lines(Key_Index) = Key & "=" & Value
        Else
            If Insert_Index < 0 Then
                Lines.Add("[" & Section & "]")
                Insert_Index = Lines.Count
            End If
            Lines.Insert(Insert_Index, Key & "=" & Value)
        End If

        IO.File.WriteAllLines(File, Lines, Encoding.Default)

        Return True
MFC_PutINI_Error:

        Error_Reason = Err.Description
        If Error_Prompt = True Then
            MsgBox("函数 MFC_PutINI() 在写入文件" & MFC_Mark(File) & "时出错，" & Error_Reason, MsgBoxStyle.Exclamation, Title_Normal)
        End If

    End Function

#End Region

End Module
