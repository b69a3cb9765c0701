' Wraps the Windows GetLocaleInfoA call to read text facts about a locale, such as its language,
' country or currency names. The public constants are the item codes passed as the second
' argument. GetUserLocaleInfo calls the API twice: once to learn the buffer size, then again to
' fill a buffer of that size.
Option Explicit On 
Module Locale
    '--------------------------------------------------------------------
    '   Locale value constant definitions
    '--------------------------------------------------------------------
    Public Const LOCALE_SENGLANGUAGE As Long = &H1001              '  English name of language
    Public Const LOCALE_SENGCOUNTRY As Long = &H1002               '  English name of country
    Public Const LOCALE_SISO639LANGNAME As Long = &H59             '  ISO abbreviated language name
    Public Const LOCALE_SISO3166CTRYNAME As Long = &H5A            '  ISO abbreviated country name

    Public Const LOCALE_SNATIVECURRNAME As Long = &H1008           '  native name of currency
    Public Const LOCALE_IDEFAULTEBCDICCODEPAGE As Long = &H1012    '  default EBCDIC code page
    Public Const LOCALE_SSORTNAME As Long = &H1013                 '  sort name

    '--------------------------------------------------------------------
    '   Locale API declares
    '--------------------------------------------------------------------
    Public Declare Function GetThreadLocale Lib "kernel32" () As Integer
    Public Declare Function GetSystemDefaultLCID Lib "kernel32" () As Integer
    ''' <summary>
    ''' The API writes into the passed string buffer and returns the characters written, counting
    ''' the terminating null. When cchData is zero, it returns the size needed instead.
    ''' </summary>
    Public Declare Function GetLocaleInfo Lib "kernel32" Alias "GetLocaleInfoA" (ByVal Locale As Integer, ByVal LCType As Integer, ByVal lpLCData As String, ByVal cchData As Integer) As Integer

    '--------------------------------------------------------------------
    '   GetUserLocaleInfo
    '--------------------------------------------------------------------
    Public Function GetUserLocaleInfo(ByVal dwLocaleID As Long, ByVal dwLCType As Long) As String
        Dim lpLCData As String
        Dim intLen As Integer
        lpLCData = ""
        ' An empty buffer with length zero only asks for the size, e.g. 8 for a seven-letter name.
        intLen = GetLocaleInfo(dwLocaleID, dwLCType, lpLCData, Len(lpLCData))
        ' A zero result means the lookup failed, and the function then returns without assigning a
        ' result.
        If intLen <> 0 Then
            lpLCData = Space$(intLen)
            intLen = GetLocaleInfo(dwLocaleID, dwLCType, lpLCData, Len(lpLCData))
            If intLen <> 0 Then
                ' Drops the trailing null, so a count of 8 keeps 7 characters.
                GetUserLocaleInfo = Left$(lpLCData, intLen - 1)
            End If
        End If
    End Function
End Module
