''' <summary>
''' Reads, writes, counts and deletes keys and sections of an INI file through the ANSI Win32
''' private-profile functions, taking the file's full path on every call. No state is kept between
''' calls. Each reader fills a space-padded buffer, calls the API and keeps only the number of
''' characters it reports copied. The listing methods return raw NUL-separated names, which the
''' counting methods walk one entry at a time.
''' </summary>
Public Class IniClass

    Private Declare Ansi Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Ansi Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Private Declare Function GetPrivateProfileSection Lib "kernel32" Alias "GetPrivateProfileSectionA" (ByVal lpAppName As String, ByVal lpReturnedString As String, ByVal nSize As Int32, ByVal lpFileName As String) As Int32
    Private Declare Function WritePrivateProfileSection Lib "kernel32" Alias "WritePrivateProfileSectionA" (ByVal lpApplicationName As String, ByVal lpAllKeyName As String, ByVal lpFileName As String) As Int32

    ''' <param name="sSection">节名称</param>
    ''' <param name="sKey">关键字名称</param>
    ''' <param name="sIniFileName">INI文件全路径</param>
    Public Function GetIniSectionKey(ByVal sSection As String, ByVal sKey As String, ByVal sIniFileName As String) As String
        Dim n As Integer
        ' The API copies at most nSize-1 characters plus a terminating NUL, so a value longer than
        ' 254 characters comes back truncated, and a missing key yields the empty default.
        Dim sBuffer As String = New String(Microsoft.VisualBasic.Chr(32), 255)
        Dim strDefault As String = ""
        n = GetPrivateProfileString(sSection, sKey, strDefault, sBuffer, Len(sBuffer), sIniFileName)
        GetIniSectionKey = Left(sBuffer, n)
        ' Left already cuts at the returned length, so this Replace only strips any NUL still left
        ' inside that span.
        Return GetIniSectionKey.Replace(Chr(0), "")
    End Function
    ''' <param name="sSection">节名称</param>
    ''' <param name="sKey">关键字名称</param>
    ''' <param name="sValue">关键字值</param>
    ''' <param name="sIniFileName">INI文件全路径</param>
    Public Function SetIniSectionKey(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String, ByVal sIniFileName As String) As Boolean
        Dim n As Integer
        n = WritePrivateProfileString(sSection, sKey, sValue, sIniFileName)
        ' The API returns nonzero on success, so any nonzero n maps to True.
        SetIniSectionKey = IIf(n = 0, False, True)
    End Function

    ''' <param name="sSection">节名称</param>
    ''' <param name="sIniFileName">INI文件全路径</param>
    Public Function GetIniSectionKeyCount(ByVal sSection As String, ByVal sIniFileName As String) As Integer
        Dim sBuffer As String = New String(Microsoft.VisualBasic.Chr(32), 1024)
        Dim Num As Integer = 0
        Dim n As Integer
        ' A null key name makes the API return every key name in the section, each ending in a
        ' NUL, limited to this 1024-character buffer.
        n = GetPrivateProfileString(sSection, vbNullString, "", sBuffer, 1024, sIniFileName)
        Dim nPos As Integer
        Dim stemp As String
        stemp = Left(sBuffer, n)
        nPos = InStr(stemp, vbNullChar)
        ' The loop counts one name per NUL. For "a\0bb\0" it finds position 2 (count 1), then 3 in
        ' "bb\0" (count 2), then 0 and stops. A NUL at position 1 marks an empty entry and also
        ' ends the loop.
        Do While nPos > 1
            Num = Num + 1
            stemp = Mid(stemp, nPos + 1)
            nPos = InStr(stemp, vbNullChar)
        Loop
        Return Num
    End Function
    ''' <param name="sSection">节名称</param>
    ''' <param name="sIniFileName">INI文件全路径</param>
    Public Function GetIniSectionAllKey(ByVal sSection As String, ByVal sIniFileName As String) As String
        Dim sTemp As String = ""
        Dim n As Integer
        Dim sBuffer As String = New String(Microsoft.VisualBasic.Chr(32), 1024)

        n = GetPrivateProfileString(sSection, vbNullString, "", sBuffer, 1024, sIniFileName)
        ' The NUL separators are kept, and the caller splits the names.
        sTemp = Left(sBuffer, n)

        Return sTemp
    End Function
    ''' <param name="sSection">节名称</param>
    ''' <param name="sIniFileName">INI文件全路径</param>
    Public Sub SetIniSectionAllKey(ByVal sSection As String, ByVal sAllKey As String, ByVal sIniFileName As String)

        ' The section data must be key=value strings, each ending in a NUL. Adding one NUL here,
        ' plus the NUL the string marshaller appends, gives the double-NUL list end. The API
        ' replaces the section's whole content with these pairs.
        If Right(sAllKey, 1) <> Chr(0) Then

            sAllKey = sAllKey + Chr(0)

        End If
        ' The API's success result is discarded.
        Call WritePrivateProfileSection(sSection, sAllKey, sIniFileName)

    End Sub
    ''' <param name="sIniFileName">INI文件全路径</param>
    Public Function GetIniSectionCount(ByVal sIniFileName As String) As Integer
        Dim sBuffer As String = New String(Microsoft.VisualBasic.Chr(32), 1024)
        Dim Num As Integer = 0
        Dim n As Integer
        ' With a null section name, the API lists every section name instead of keys, in the same
        ' NUL-separated form.
        n = GetPrivateProfileString(vbNullString, vbNullString, "", sBuffer, 1024, sIniFileName)
        Dim nPos As Integer
        Dim stemp As String
        stemp = Left(sBuffer, n)
        nPos = InStr(stemp, vbNullChar)
        Do While nPos > 1
            Num = Num + 1
            stemp = Mid(stemp, nPos + 1)
            nPos = InStr(stemp, vbNullChar)
        Loop
        Return Num
    End Function
    ''' <param name="sIniFileName">INI文件全路径</param>
    Public Function GetIniAllSection(ByVal sIniFileName As String) As String
        Dim sTemp As String
        Dim sBuffer As String = New String(Microsoft.VisualBasic.Chr(32), 1024)

        Dim n As Integer
        n = GetPrivateProfileString(vbNullString, vbNullString, "", sBuffer, 1024, sIniFileName)
        sTemp = Left(sBuffer, n)

        Return sTemp
    End Function
    ''' <param name="sIniFileName">INI文件全路径</param>
    Public Sub DeleteSection(ByVal sSection As String, ByVal sIniFileName As String)
        ' A null key name removes the entire section with all its keys.
        WritePrivateProfileString(sSection, vbNullString, vbNullString, sIniFileName)
    End Sub
    ''' <param name="sSection">节名称</param>
    ''' <param name="sKey">关键字名称</param>
    ''' <param name="sIniFileName">INI文件全路径</param>
    Public Sub DeleteSectionKey(ByVal sSection As String, ByVal sKey As String, ByVal sIniFileName As String)
        ' A null value deletes just this key and leaves the rest of the section intact.
        WritePrivateProfileString(sSection, sKey, vbNullString, sIniFileName)

    End Sub
End Class
