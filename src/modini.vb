' Reads and writes INI keys through the Windows profile-string functions. INI_Read returns the raw
' text of a key, and the IniRead overloads copy that text into the caller's variable. The integer
' overload rejects non-numeric text by showing an error and returning False.
Imports System.Text
Imports cqvalidate.modGlobal

Module modini
    Private Declare Ansi Function INI_WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' These are the Ansi variants, so non-ASCII text is converted through the system code page.
    ''' </summary>
    Private Declare Ansi Function INI_GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' On Error Resume Next discards any error, and the caller receives no result.
    ''' </summary>
    Public Sub INI_Write(ByRef strBereich As String, ByRef strKey As String, ByRef strWert As String, ByRef strIniDatei As String)
        On Error Resume Next
        INI_WritePrivateProfileString(strBereich, strKey, strWert, strIniDatei)
    End Sub

    Public Function INI_Read(ByRef strBereich As String, ByRef strKey As String, ByRef strIniDatei As String) As String
        On Error Resume Next
        Static strStringWert As Text.StringBuilder

        ' A missing section or key leaves the default empty string. Values longer than 199
        ' characters are cut to fit the 200-character buffer.
        strStringWert = New Text.StringBuilder(200)
        INI_GetPrivateProfileString(strBereich, strKey, "", strStringWert, 200, strIniDatei)
        Return strStringWert.ToString()
    End Function

    ''' <summary>
    ''' TryParse sets intValue to 0 on failure, so the caller's variable is overwritten even when
    ''' False is returned.
    ''' </summary>
    Public Function IniRead(ByRef strBereich As String, ByRef strKey As String, ByRef strIniDatei As String, ByRef intValue As Integer) As Boolean
        If Not Integer.TryParse(INI_Read(strBereich, strKey, strIniDatei), intValue) Then
            ErrorMessage(My.Resources.ErrorTxt.IniFileRead + System.Environment.NewLine + System.Environment.NewLine + "Section: " + strBereich + System.Environment.NewLine + "Key: " + strKey, My.Resources.ErrorTxt.CQMASInit)
            Return False
        End If
        Return True
    End Function
    Public Function IniRead(ByRef strBereich As String, ByRef strKey As String, ByRef strIniDatei As String, ByRef strValue As String) As Boolean
        ' Always returns True, because a missing key simply gives an empty string.
        strValue = INI_Read(strBereich, strKey, strIniDatei)
        Return True
    End Function
End Module
