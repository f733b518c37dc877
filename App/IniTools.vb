' Reads and writes single INI key values through the Windows kernel32 profile functions.
' ReadIniString fills a fixed buffer with GetPrivateProfileString and cuts it to the returned
' length, while WriteIniString hands the value straight to WritePrivateProfileString. Either one
' can throw on failure instead, and picks its message by whether the file exists.
Option Strict On
Option Explicit On
Imports System.IO

Module IniTools
    Public NotInheritable Class IniFile
#Region "StringProperty Functions"
#Region "StringPropertyReader Function"
#Region "IniFileReader"
        Private Declare Auto Function GetPrivateProfileString Lib "kernel32.dll" (ByVal lpAppName As String, ByVal lpKeyName As String, _
            ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Int32, ByVal lpFileName As String) As Int32
#End Region
        Friend Function ReadIniString(fileName As String, section As String, key As String, Optional defaultValue As String = "", Optional throwIfMissing As Boolean = False) As String
            Dim message As String
            Dim buffer As String
            ' The buffer holds 255 spaces, so a longer value comes back cut to 254 characters
            ' because the call keeps room for its terminating null.
            buffer = New String(ChrW(32), 255)
            Dim length As Integer = GetPrivateProfileString(section, key, defaultValue, buffer, buffer.Length, fileName)
            ' length counts the copied characters without the null. An existing key with an empty
            ' value also gives 0, so it throws just like a missing key, while with a non-empty
            ' default a missing key copies the default and never throws.
            If ((length = 0) AndAlso throwIfMissing) Then
                If Not System.IO.File.Exists(fileName) Then
                    message = UiText.ws & fileName
                Else
                    message = UiText.wt
                End If
                Throw New Exception(message)
            End If
            ' Drops the null and the leftover padding, e.g. value abc gives length 3 and returns
            ' "abc".
            Return buffer.Substring(0, length)
        End Function
#End Region

#Region "StringPropertyWriter Function"
#Region "IniFileWriter"
        Private Declare Auto Function WritePrivateProfileString Lib "kernel32.dll" (ByVal lpAppName As String, ByVal lpKeyName As String, _
            ByVal lpString As String, ByVal lpFileName As String) As Int32
#End Region
        Friend Function WriteIniString(fileName As String, section As String, key As String, value As String, Optional throwOnError As Boolean = False) As Boolean
            Dim message As String = Nothing
            Dim result As Integer = WritePrivateProfileString(section, key, value, fileName)
            If (result = 0) And throwOnError Then
                If System.IO.File.Exists(fileName) Then
                    message = UiText.wu
                Else
                    message = UiText.ws & fileName
                End If
                Throw New Exception(message)
            End If
            Return result <> 0
        End Function
#End Region


    End Class
#End Region

End Module
