'---------------------------------------------------------------------------
' BPM 伺服器替身(stand-in):真正的 BPM 伺服器(WebService.asmx 與 login.aspx)此處沒有,
' 這個小程式只回答 ElvaVik 及 MelriRo 呼叫的部分,資料取自測試人員可編輯的純文字檔,
' 每次請求都重新讀取:
'   settings.txt  ClientVersion=目前用戶端版本  ModuleKeys=已註冊模組(逗號分隔)  PushMessages=on/off
'   users.txt     公司,帳號,密碼,姓名
'   items.txt     公司,帳號,類別(0~4),數量
'   update\       LyGetUpdateFile 發出的檔案(可有子目錄)
' 空行及 # 開頭的行不讀。只聽 localhost 及 127.0.0.1。
' 執行:mono BpmServer.exe [埠號,預設 8090] [資料目錄,預設 stubs/BpmServer/data]
'---------------------------------------------------------------------------
Module BpmServer
    Private Const cntSoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const cntNs As String = "http://tempuri.org/"
    Private mstrData As String
    '--每位使用者每一類別上次回答的數量(公司|帳號|類別)
    Private mdicLastCount As New Dictionary(Of String, Integer)
    '--尚未使用的登入 KEY:KEY -> {公司,帳號}
    Private mdicLoginKey As New Dictionary(Of String, String())

    Sub Main(ByVal args() As String)
        Dim intPort As Integer = If(args.Length > 0, CInt(args(0)), 8090)
        Dim objListener As New HttpListener
        mstrData = Path.GetFullPath(If(args.Length > 1, args(1), "stubs/BpmServer/data"))
        objListener.Prefixes.Add("http://localhost:" & intPort & "/")
        objListener.Prefixes.Add("http://127.0.0.1:" & intPort & "/")
        objListener.Start()
        Console.WriteLine("BPM server stand-in: http://localhost:" & intPort & "/bpm, data in " & mstrData)
        While True
            Dim objContext As HttpListenerContext = objListener.GetContext()
            Try
                Answer(objContext)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                objContext.Response.Abort()
            End Try
        End While
    End Sub

    Private Sub Answer(ByVal objContext As HttpListenerContext)
        Dim objRequest As HttpListenerRequest = objContext.Request
        Dim strPath As String = objRequest.Url.AbsolutePath.ToLower
        Console.WriteLine(objRequest.HttpMethod & " " & objRequest.Url.PathAndQuery)
        ' Operations are chosen by the name of the first element in the SOAP body, and the
        ' SOAPAction header is never read, unlike an ASP.NET .asmx service, which by default picks
        ' the operation for a SOAP 1.1 request from that header.
        If objRequest.HttpMethod = "POST" AndAlso strPath.EndsWith(".asmx") Then
            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(objRequest.InputStream)
            Dim xmlBody As XmlNode = xmlDoc.DocumentElement.Item("Body", cntSoapNs)
            Dim xmlOp As XmlElement = xmlBody.ChildNodes.OfType(Of XmlElement).First()
            Try
                Send(objContext, 200, "text/xml; charset=utf-8", Soap(xmlOp))
            Catch ex As Exception
                Send(objContext, 500, "text/xml; charset=utf-8", Envelope(Sub(w)
                                                                           w.WriteStartElement("Fault", cntSoapNs)
                                                                           w.WriteElementString("faultcode", "soap:Client")
                                                                           w.WriteElementString("faultstring", ex.Message)
                                                                           w.WriteEndElement()
                                                                       End Sub))
            End Try
        ElseIf objRequest.HttpMethod = "GET" AndAlso strPath.EndsWith("/login.aspx") Then
            LoginPage(objContext)
        Else
            Send(objContext, 404, "text/plain; charset=utf-8", Encoding.UTF8.GetBytes("Not found"))
        End If
    End Sub

    '--SOAP 1.1 document/literal wrapped:本體第一個元素為作業,子元素為參數
    Private Function Soap(ByVal xmlOp As XmlElement) As Byte()
        ' A parameter element that is missing from the request is read as an empty string here,
        ' whereas an ASP.NET .asmx service hands a missing string parameter to its method as
        ' Nothing.
        Dim P As Func(Of String, String) = Function(strName) If(xmlOp.Item(strName, cntNs) Is Nothing, "", xmlOp.Item(strName, cntNs).InnerText)
        Dim dsData As DataSet = Nothing
        Dim strResult As String
        If xmlOp.NamespaceURI <> cntNs Then Throw New Exception("Unknown operation: " & xmlOp.Name)
        Select Case xmlOp.LocalName
            Case "CheckLogin"
                strResult = CheckLogin(P("strKey"), P("vstrCompID"), P("strUserLogin"), P("strUserPwd"), P("strVrsion"), P("strPwdKey"))
            Case "LyGetQueryData"
                strResult = "0"
                dsData = QueryData(P("vstrCompID"), P("strUserLogin"))
            Case "LyGetLoginKey"
                strResult = Encrypt_StringForMsg(LoginKey(P("vstrCompID"), P("strUserLogin"), P("strUserPwd"), P("strPwdKey")), True, P("strPwdKey"))
            Case "LyGetUpdateFile"
                dsData = UpdateFiles()
                strResult = If(dsData.Tables.Count = 0, "-1", "")
            Case Else
                Throw New Exception("Unknown operation: " & xmlOp.LocalName)
        End Select
        Console.WriteLine("  " & xmlOp.LocalName & " -> " & strResult)
        Return Envelope(Sub(w)
                            w.WriteStartElement(xmlOp.LocalName & "Response", cntNs)
                            w.WriteElementString(xmlOp.LocalName & "Result", cntNs, strResult)
                            If dsData IsNot Nothing Then
                                w.WriteStartElement("rdsData", cntNs)
                                dsData.WriteXmlSchema(w)
                                dsData.WriteXml(w, XmlWriteMode.DiffGram)
                                w.WriteEndElement()
                            End If
                            w.WriteEndElement()
                        End Sub)
    End Function

    Private Function Envelope(ByVal WriteBody As Action(Of XmlWriter)) As Byte()
        Dim objStream As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(objStream, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", cntSoapNs)
            w.WriteStartElement("Body", cntSoapNs)
            WriteBody(w)
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        Return objStream.ToArray()
    End Function

    Private Sub Send(ByVal objContext As HttpListenerContext, ByVal intStatus As Integer, ByVal strType As String, ByVal bteData() As Byte)
        objContext.Response.StatusCode = intStatus
        objContext.Response.ContentType = strType
        objContext.Response.ContentLength64 = bteData.Length
        objContext.Response.OutputStream.Write(bteData, 0, bteData.Length)
        objContext.Response.Close()
    End Sub

#Region "資料檔"
    '--讀取逗號分隔的資料檔,略過空行及 # 開頭的行
    Private Function ReadLines(ByVal strFile As String) As List(Of String())
        Dim strFull As String = Path.Combine(mstrData, strFile)
        If Not File.Exists(strFull) Then Return New List(Of String())
        Return File.ReadAllLines(strFull).Where(Function(l) l.Trim <> "" AndAlso Not l.Trim.StartsWith("#")) _
                   .Select(Function(l) l.Split(","c).Select(Function(s) s.Trim).ToArray()).ToList()
    End Function

    Private Function ReadSetting(ByVal strKey As String) As String
        For Each aryLine As String() In ReadLines("settings.txt")
            Dim intEq As Integer = aryLine(0).IndexOf("="c)
            If intEq > 0 AndAlso aryLine(0).Substring(0, intEq).Trim.ToLower = strKey.ToLower Then
                aryLine(0) = aryLine(0).Substring(intEq + 1)
                Return String.Join(",", aryLine).Trim
            End If
        Next
        Return ""
    End Function

    '--依公司及帳號找使用者,給了密碼(明碼)時也比對密碼:{公司,帳號,密碼,姓名}
    Private Function FindUser(ByVal strComp As String, ByVal strLogin As String, Optional ByVal strPwd As String = Nothing) As String()
        Return ReadLines("users.txt").FirstOrDefault(Function(u) u.Length >= 4 AndAlso SameId(u(0), strComp) AndAlso SameId(u(1), strLogin) AndAlso (strPwd Is Nothing OrElse u(2) = strPwd))
    End Function

    Private Function SameId(ByVal strA As String, ByVal strB As String) As Boolean
        Return String.Equals(strA, strB, StringComparison.OrdinalIgnoreCase)
    End Function
#End Region

#Region "作業"
    '--檢查登入:-5 模組未註冊,-3 未開啟推播,-2 帳號或密碼錯誤,-4 用戶端版本過舊,否則回姓名
    Private Function CheckLogin(ByVal strKey As String, ByVal strComp As String, ByVal strLogin As String, ByVal strPwd As String, ByVal strVersion As String, ByVal strPwdKey As String) As String
        Dim objVersion As Version = Nothing
        Dim objCurrent As Version = Nothing
        If Not ReadSetting("ModuleKeys").Split(","c).Select(Function(s) s.Trim).Contains(strKey) Then Return "-5"
        If ReadSetting("PushMessages").ToLower <> "on" Then Return "-3"
        Dim aryUser As String() = FindUser(strComp, strLogin, Encrypt_StringForMsg(strPwd, False, strPwdKey))
        If aryUser Is Nothing Then Return "-2"
        If Version.TryParse(ReadSetting("ClientVersion"), objCurrent) AndAlso
            (Not Version.TryParse(strVersion, objVersion) OrElse objVersion < objCurrent) Then Return "-4"
        Return aryUser(3)
    End Function

    '--待辦數量:NewGet_Count 為上次回答後增加的數量(第一次為全部)
    Private Function QueryData(ByVal strComp As String, ByVal strLogin As String) As DataSet
        Dim dsData As New DataSet("NewDataSet")
        Dim dtData As DataTable = dsData.Tables.Add("QueryData")
        Dim intLast As Integer
        dtData.Columns.Add("intClass", GetType(Integer))
        dtData.Columns.Add("Data_Count", GetType(Integer))
        dtData.Columns.Add("NewGet_Count", GetType(Integer))
        For Each aryItem As String() In ReadLines("items.txt")
            If aryItem.Length >= 4 AndAlso SameId(aryItem(0), strComp) AndAlso SameId(aryItem(1), strLogin) Then
                Dim strMemo As String = (strComp & "|" & strLogin & "|" & aryItem(2)).ToLower
                Dim intCount As Integer = CInt(Val(aryItem(3)))
                intLast = 0
                mdicLastCount.TryGetValue(strMemo, intLast)
                mdicLastCount(strMemo) = intCount
                dtData.Rows.Add(CInt(Val(aryItem(2))), intCount, Math.Max(0, intCount - intLast))
            End If
        Next
        Return dsData
    End Function

    '--一次性的登入 KEY;登入不正確時為 -2
    Private Function LoginKey(ByVal strComp As String, ByVal strLogin As String, ByVal strPwd As String, ByVal strPwdKey As String) As String
        If FindUser(strComp, strLogin, Encrypt_StringForMsg(strPwd, False, strPwdKey)) Is Nothing Then Return "-2"
        Dim strKey As String = "K" & Guid.NewGuid.ToString("N")
        mdicLoginKey(strKey) = {strComp, strLogin}
        Return strKey
    End Function

    '--login.aspx?_company=...&_loginKey=...:未用過的 KEY 開出首頁並作廢,其餘 403
    Private Sub LoginPage(ByVal objContext As HttpListenerContext)
        Dim strComp As String = If(objContext.Request.QueryString("_company"), "")
        Dim strKey As String = If(objContext.Request.QueryString("_loginKey"), "")
        Dim aryLogin As String() = Nothing
        If mdicLoginKey.TryGetValue(strKey, aryLogin) AndAlso SameId(aryLogin(0), strComp) Then
            mdicLoginKey.Remove(strKey)
            Dim aryUser As String() = FindUser(aryLogin(0), aryLogin(1))
            Dim strName As String = Security.SecurityElement.Escape(If(aryUser Is Nothing, aryLogin(1), aryUser(3)))
            Send(objContext, 200, "text/html; charset=utf-8", Encoding.UTF8.GetBytes(
                 "<html><head><meta charset=""utf-8""><title>BPM</title></head><body><h1>BPM 首頁</h1><p>" & strName & " 您好,已登入 " & Security.SecurityElement.Escape(strComp) & "。</p></body></html>"))
        Else
            Send(objContext, 403, "text/html; charset=utf-8", Encoding.UTF8.GetBytes(
                 "<html><head><meta charset=""utf-8""><title>BPM</title></head><body><h1>403</h1><p>登入 KEY 無效或已使用。</p></body></html>"))
        End If
    End Sub

    '--update\ 下的檔案:filenm、filedata、path(上層為空白,子目錄為 \目錄\目錄);沒有檔案時不給資料表
    Private Function UpdateFiles() As DataSet
        Dim dsData As New DataSet("NewDataSet")
        Dim strRoot As String = Path.Combine(mstrData, "update")
        If Not Directory.Exists(strRoot) Then Return dsData
        Dim aryFile As String() = Directory.GetFiles(strRoot, "*", SearchOption.AllDirectories).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
        If aryFile.Length = 0 Then Return dsData
        Dim dtFile As DataTable = dsData.Tables.Add("updatefile")
        dtFile.Columns.Add("filenm", GetType(String))
        dtFile.Columns.Add("filedata", GetType(Byte()))
        dtFile.Columns.Add("path", GetType(String))
        For Each strFile As String In aryFile
            Dim strDir As String = Path.GetDirectoryName(strFile).Substring(strRoot.Length).Replace("/", "\")
            dtFile.Rows.Add(Path.GetFileName(strFile), File.ReadAllBytes(strFile), strDir)
        Next
        Return dsData
    End Function
#End Region

    '---------------------------------------------------------------------------
    ' 與用戶端 CommonModule 相同的密碼編碼:blnEncode 為 True 時編碼,False 時解碼
    ' 每一字元與由 strSeed 算出的種子作 Xor,編碼後每字元為三位數字,首尾加 0
    '---------------------------------------------------------------------------
    Private Function Encrypt_StringForMsg(ByVal strData As String, ByVal blnEncode As Boolean, ByVal strSeed As String) As String
        Dim sbResult As New StringBuilder
        Dim intSeed As Integer
        Try
            If Not blnEncode Then
                Dim strCodes As String = strData.Substring(1, strData.Length - 2)
                strData = ""
                For i As Integer = 0 To strCodes.Length - 1 Step 3
                    strData &= Chr(CInt(Val(Mid(strCodes, i + 1, 3))))
                Next
            End If
            For i As Integer = 1 To strData.Length
                intSeed = 0
                For j As Integer = i To strSeed.Length
                    intSeed += Asc(strSeed(j - 1)) Mod 10
                Next
                If intSeed = 0 OrElse intSeed > 127 Then intSeed = i
                If blnEncode Then
                    sbResult.Append((Asc(strData(i - 1)) Xor intSeed).ToString.PadLeft(3, "0"c))
                Else
                    sbResult.Append(Chr(Asc(strData(i - 1)) Xor intSeed))
                End If
            Next
            Return If(blnEncode, "0" & sbResult.ToString & "0", sbResult.ToString)
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Module
