' Setting International Format == Localization
''' <summary>
''' Reads use the user default locale only, never the system default.
''' </summary>
Module regset

#Region "Geting Language "

    ' Locale ID Constants - Most often used

#End Region

#Region "Globals"

    ''' <summary>
    ''' Each of these values is an LCType code passed as the second argument of GetLocaleInfo or
    ''' SetLocaleInfo to pick which locale setting is read or written, such as language names,
    ''' separators, currency, date and time formats, and day and month names.
    ''' </summary>
    Public Const LOCALE_ILANGUAGE = &H1
    Public Const LOCALE_SLANGUAGE = &H2
    Public Const LOCALE_SENGLANGUAGE = &H1001
    Public Const LOCALE_SABBREVLANGNAME = &H3
    Public Const LOCALE_SNATIVELANGNAME = &H4

    Public Const LOCALE_ICOUNTRY = &H5
    Public Const LOCALE_SCOUNTRY = &H6
    Public Const LOCALE_SENGCOUNTRY = &H1002
    Public Const LOCALE_SABBREVCTRYNAME = &H7
    Public Const LOCALE_SNATIVECTRYNAME = &H8

    Public Const LOCALE_IDEFAULTLANGUAGE = &H9
    Public Const LOCALE_IDEFAULTCOUNTRY = &HA
    Public Const LOCALE_IDEFAULTCODEPAGE = &HB

    Public Const LOCALE_SLIST = &HC

    Public Const LOCALE_IMEASURE = &HD

    Public Const LOCALE_SDECIMAL = &HE
    Public Const LOCALE_STHOUSAND = &HF
    Public Const LOCALE_SGROUPING = &H10
    Public Const LOCALE_IDIGITS = &H11
    Public Const LOCALE_ILZERO = &H12
    Public Const LOCALE_SNATIVEDIGITS = &H13

    Public Const LOCALE_SCURRENCY = &H14
    Public Const LOCALE_SINTLSYMBOL = &H15
    Public Const LOCALE_SMONDECIMALSEP = &H16
    Public Const LOCALE_SMONTHOUSANDSEP = &H17
    Public Const LOCALE_SMONGROUPING = &H18
    Public Const LOCALE_ICURRDIGITS = &H19
    Public Const LOCALE_IINTLCURRDIGITS = &H1A
    Public Const LOCALE_ICURRENCY = &H1B
    Public Const LOCALE_INEGCURR = &H1C

    Public Const LOCALE_SDATE = &H1D
    Public Const LOCALE_STIME = &H1E
    Public Const LOCALE_SSHORTDATE = &H1F
    Public Const LOCALE_SLONGDATE = &H20
    Public Const LOCALE_STIMEFORMAT = &H1003
    Public Const LOCALE_IDATE = &H21
    Public Const LOCALE_ILDATE = &H22
    Public Const LOCALE_ITIME = &H23
    Public Const LOCALE_ICENTURY = &H24
    Public Const LOCALE_ITLZERO = &H25
    Public Const LOCALE_IDAYLZERO = &H26
    Public Const LOCALE_IMONLZERO = &H27

    Public Const LOCALE_S1159 = &H28
    Public Const LOCALE_S2359 = &H29

    Public Const LOCALE_SDAYNAME1 = &H2A
    Public Const LOCALE_SDAYNAME2 = &H2B
    Public Const LOCALE_SDAYNAME3 = &H2C
    Public Const LOCALE_SDAYNAME4 = &H2D
    Public Const LOCALE_SDAYNAME5 = &H2E
    Public Const LOCALE_SDAYNAME6 = &H2F
    Public Const LOCALE_SDAYNAME7 = &H30

    Public Const LOCALE_SABBREVDAYNAME1 = &H31
    Public Const LOCALE_SABBREVDAYNAME2 = &H32
    Public Const LOCALE_SABBREVDAYNAME3 = &H33
    Public Const LOCALE_SABBREVDAYNAME4 = &H34
    Public Const LOCALE_SABBREVDAYNAME5 = &H35
    Public Const LOCALE_SABBREVDAYNAME6 = &H36
    Public Const LOCALE_SABBREVDAYNAME7 = &H37

    Public Const LOCALE_SMONTHNAME1 = &H38
    Public Const LOCALE_SMONTHNAME2 = &H39
    Public Const LOCALE_SMONTHNAME3 = &H3A
    Public Const LOCALE_SMONTHNAME4 = &H3B
    Public Const LOCALE_SMONTHNAME5 = &H3C
    Public Const LOCALE_SMONTHNAME6 = &H3D
    Public Const LOCALE_SMONTHNAME7 = &H3E
    Public Const LOCALE_SMONTHNAME8 = &H3F
    Public Const LOCALE_SMONTHNAME9 = &H40
    Public Const LOCALE_SMONTHNAME10 = &H41
    Public Const LOCALE_SMONTHNAME11 = &H42
    Public Const LOCALE_SMONTHNAME12 = &H43

    Public Const LOCALE_SABBREVMONTHNAME1 = &H44
    Public Const LOCALE_SABBREVMONTHNAME2 = &H45
    Public Const LOCALE_SABBREVMONTHNAME3 = &H46
    Public Const LOCALE_SABBREVMONTHNAME4 = &H47
    Public Const LOCALE_SABBREVMONTHNAME5 = &H48
    Public Const LOCALE_SABBREVMONTHNAME6 = &H49
    Public Const LOCALE_SABBREVMONTHNAME7 = &H4A
    Public Const LOCALE_SABBREVMONTHNAME8 = &H4B
    Public Const LOCALE_SABBREVMONTHNAME9 = &H4C
    Public Const LOCALE_SABBREVMONTHNAME10 = &H4D
    Public Const LOCALE_SABBREVMONTHNAME11 = &H4E
    Public Const LOCALE_SABBREVMONTHNAME12 = &H4F
    Public Const LOCALE_SABBREVMONTHNAME13 = &H100F

    ''' <summary>
    ''' These are locale identifiers rather than LCType codes; fLocaleInfo passes only
    ''' LOCALE_USER_DEFAULT, so the system default locale is never queried here.
    ''' </summary>
    Public Const LOCALE_SYSTEM_DEFAULT As Long = &H800
    Public Const LOCALE_USER_DEFAULT As Long = &H400

    ''' <summary>
    ''' This is the size of the text buffer that fLocaleInfo allocates for GetLocaleInfo to write
    ''' into.
    ''' </summary>
    Private Const cMAXLEN As Integer = 255
#End Region

#Region "API Decalarations"

    ''' <summary>
    ''' This binds to the ANSI export of GetLocaleInfo, which writes the requested value into
    ''' lpLCData and returns the number of characters written, counting the terminating null, or
    ''' zero on failure.
    ''' </summary>
    Private Declare Function apiGetLocaleInfo Lib "kernel32" _
        Alias "GetLocaleInfoA" _
        (ByVal Locale As Integer, _
        ByVal LCType As Integer, _
        ByVal lpLCData As String, _
        ByVal cchData As Integer) As Integer


    ''' <summary>
    ''' SetLocaleInfo is declared publicly for other code to call; it is not called in this module.
    ''' </summary>
    Declare Function SetLocaleInfo Lib "kernel32" _
        Alias "SetLocaleInfoA" _
        (ByVal LOCALE As Integer, _
        ByVal LCType As Integer, _
        ByVal lpLCData As String) As Boolean

    ''' <summary>
    ''' GetSystemDefaultLCID is not used by fLocaleInfo, which always queries the user default
    ''' locale.
    ''' </summary>
    Declare Function GetSystemDefaultLCID Lib "kernel32" () As Integer
#End Region

#Region "Functions"

    ' generic function to return LocaleInfo for USER DEFAULTS

    Public Function fLocaleInfo(ByVal lngLCType As Long) As String

        Dim strBuffer As String
        Dim lngResult As Long
        Dim lngLen As Long

        ' The buffer is filled in advance so the API has cMAXLEN characters of room to write the
        ' result.
        strBuffer = New String("0", cMAXLEN)
        ' The capacity given to the API is 254, one less than the buffer length, so the written
        ' value and its null never reach the buffer's end.
        lngLen = cMAXLEN - 1
        ' The Long LCType is passed where the declaration expects an Integer.
        lngResult = apiGetLocaleInfo(LOCALE_USER_DEFAULT, lngLCType, strBuffer, lngLen)

        ' Any nonzero character count counts as success; zero means the call failed.
        If lngResult Then
            ' Subtracting one drops the terminating null from the count: if the decimal separator
            ' is "." the API returns 2 and Left keeps one character. When the call fails, nothing
            ' is assigned, so the function returns Nothing.
            fLocaleInfo = Left(strBuffer, lngResult - 1)
        Else

        End If

    End Function

#End Region

End Module
