Imports System.Net.NetworkInformation

Friend Module CommonModule
    '通用字符串定义
    Public Const gstrDocKey As String = "8500"   '单据键,对应藏RC单
    Public Const gstrServerFile As String = "WebService.asmx" 'WebService文件
    Public Const gstrSoftkind As String = "0"
    Public gstrServerUrl As String = ""       '服务器地址
    Public gstrCallUrl As String = ""       '调用地址
    Public Const gstrVer As String = "2.0.0"   '软件的版本号
    Public Const gstrSetFileName As String = "Setting.ref"

    Public Const gstrSetSession As String = "Setting"
    Public Structure objItem '标题及内容的定义数据结构
        Dim Title As String
        Dim ConTent As String
        Dim TitleColor As System.Drawing.Color
        Dim TitleFont As System.Drawing.Font
        Dim ConTentColor As System.Drawing.Color
        Dim ConTentFont As System.Drawing.Font
    End Structure
    Public gdecDelayShow As Decimal = 0.5D '悬浮窗口显示时间间隔(秒)
    Public gdecDelayStay As Decimal = 3 '悬浮窗口停留时间间隔(秒)
    Public gdecDelayHide As Decimal = 0.5D '悬浮窗口消失时间间隔(秒)
    Public gdecDelayQuery As Decimal = 3 * 60 'THREAD线程查询频度(秒)
    Public gstrLogin As String = "" '登录帐号
    Public gstrPassword As String = ""  '登录密码
    Public gblnAutoRun As Boolean = False '是否自动运行
    Public gblnAutoLogin As Boolean = False '是否自动登录
    Public gstrUserName As String = "" '用户姓名
    Public gstrCompID As String = "A000" '公司ID
    Public gintDelayAlert As Integer = 0 '延迟提醒时间
    Public gstrSetPath As String = ""
    '密码加解密的KEY(!!!需要和服务器端一致!!!)
    Public gstrPassWordKey As String = "YOUR_PASSWORD_KEY"
    '检查登录
    Function LyCommonCheckLogin(ByVal vstrCompID As String, ByVal vstrUserID As String, ByVal vstrPassWord As String) As Integer
        ' Returns 0 on success, the server's negative code when the reply parses as a negative
        ' number, or -1 if the call throws; only on success is gstrUserName updated.
        LyCommonCheckLogin = 0
        Dim objService As New localhost.WebService
        Dim strret As String = ""
        '----------------------------------
        Try
            ' Pending window messages are processed here so the form repaints before the web call
            ' blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()
            objService.Url = gstrCallUrl
            strret = objService.CheckLogin(gstrDocKey, vstrCompID, vstrUserID, vstrPassWord, gstrVer, CInt(gstrSoftkind), gstrPassWordKey)
            ' The reply is either an error code or the user's name. For example, "-2" returns -2,
            ' while a name such as "abc" gives Val of 0 and is stored as the user name.
            If Val(strret) < 0 Then
                LyCommonCheckLogin = CInt(Val(strret))
                Exit Function
            Else
                gstrUserName = strret
            End If
        Catch ex As Exception
            LyCommonCheckLogin = -1
        End Try
    End Function
    '查询Query返回的DataSet类型的数据
    Function QueryServerData(ByVal vstrCompID As String, ByVal vstrUserID As String) As DataSet
        Dim objService As New localhost.WebService
        Dim dsData As New DataSet
        '----------------------------------
        Try
            System.Windows.Forms.Application.DoEvents()
            objService.Url = gstrCallUrl
            ' Any exception is swallowed, so a failed query returns the same empty DataSet as a
            ' query with no results.
            objService.LyGetQueryData(gstrDocKey, vstrCompID, vstrUserID, dsData)
        Catch ex As Exception
        End Try
        Return dsData
    End Function
    Sub LySetServerUrl()
        ' When no server address is set, gstrCallUrl keeps its previous value.
        If gstrServerUrl <> "" Then
            gstrCallUrl = gstrServerUrl
            ' A slash is added only when missing, so "abc" and "abc/" both become
            ' "abc/WebService.asmx".
            If gstrCallUrl.EndsWith("/") = False Then gstrCallUrl = gstrCallUrl & "/"
            gstrCallUrl = gstrCallUrl & gstrServerFile
        End If
    End Sub
    '获取LOGIN用的KEY
    Function LyGetLoginKey() As String
        Dim strLoginKey As String = ""
        Dim objService As New localhost.WebService
        '--------------
        Try
            System.Windows.Forms.Application.DoEvents()
            objService.Url = gstrCallUrl
            strLoginKey = objService.LyGetLoginKey(gstrDocKey, gstrCompID, gstrLogin, gstrPassword, gstrPassWordKey)
            ' The key comes back in the encoded digit form and is decoded with the shared key;
            ' "-1" signals a failed call.
            strLoginKey = Encrypt_StringForMsg(strLoginKey, False, gstrPassWordKey)
        Catch ex As Exception
            strLoginKey = "-1"
        End Try
        Return strLoginKey
    End Function
    Public Function Encode_password(ByVal strPw As String) As String

        Return Encrypt_StringForMsg(strPw, True, gstrPassWordKey)
    End Function

    Public Function Decode_password(ByVal strPw As String) As String
        Return Encrypt_StringForMsg(strPw, False, gstrPassWordKey)
    End Function

    '---------------------------------------------------------------------------
    ' 函数名称	:Encrypt_StringForMsg()
    ' 参数列表	:string:strData	需加密的文本
    '           :bool:blnEncode	加密时为true,解密为false
    '           :string:strSeed	密钥
    ' 函数功能	:实现字符串的加密和解密
    ' 返回值    :string:加密后的文本
    '---------------------------------------------------------------------------
    Private Function Encrypt_StringForMsg(ByVal strData As String, ByVal blnEncode As Boolean, ByVal strSeed As String) As String
        Dim j As Short
        Dim strKey As String
        Dim strTemp As String
        Dim strChar As String
        Dim i As Short
        Dim intKeySeed As Short
        Dim intKeyIndex As Short
        Encrypt_StringForMsg = ""
        Try
            '当解密时，先将文本进行解密转换
            If Not blnEncode Then
                strTemp = ""

                '去掉首尾的0
                strData = strData.Substring(1, strData.Length - 2)
                For j = 1 To strData.Length Step 3
                    strTemp = strTemp & Chr(CInt(Val(Mid(strData, j, 3))))
                Next
                strData = strTemp
            End If

            '求出密钥串
            strKey = ""
            For i = 1 To strData.Length
                '生成第i位的密钥种子
                intKeySeed = 0
                For intKeyIndex = i To strSeed.Length
                    ' Mod binds tighter than +, so each key character from position i onward adds
                    ' its code mod 10. For key "AB" the seeds are 5+6=11 at i=1 and 6 at i=2.
                    intKeySeed = intKeySeed + Asc(Mid(strSeed, intKeyIndex, 1)) Mod 10
                Next intKeyIndex

                ' Past the key's end the sum is 0, and a large sum can exceed 127; both cases fall
                ' back to i. With key "AB", position 3 uses seed 3.
                If intKeySeed = 0 Or intKeySeed > 127 Then
                    intKeySeed = i
                End If

                strChar = Mid(strData, i, 1)

                '根据密钥生成第i位的密码并加入密钥串中
                If blnEncode Then
                    ' Padding to three digits lets the decoder split the text into fixed
                    ' 3-character groups. Example: "A" (65) XOR 11 is 74, giving "074", and the
                    ' final encoded result is "00740".
                    strKey = strKey & (Asc(strChar) Xor intKeySeed).ToString.PadLeft(3, "0"c)
                Else
                    strKey = strKey & Chr(Asc(strChar) Xor intKeySeed)
                End If
            Next

            '对密码进行转换,首尾加0
            If blnEncode Then strKey = "0" & strKey & "0"

            Encrypt_StringForMsg = strKey


        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns the hardware address of the first Ethernet interface that is up, as the adapter's
    ''' hex digits. It returns "" when no such interface exists or when enumeration throws.
    ''' </summary>
    Function GetNetMac() As String
        Dim returnStr As String = ""
        Try
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces
                If nic.OperationalStatus = OperationalStatus.Up AndAlso nic.NetworkInterfaceType = NetworkInterfaceType.Ethernet Then
                    returnStr = nic.GetPhysicalAddress.ToString.Trim
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
        Return returnStr
    End Function
End Module
