Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Globalization

''' <summary>
''' Parsing, character-code, column-name, connectivity and e-mail helpers; the class inherits
''' frm_Main, and the e-mail check keeps its state in an instance field.
''' </summary>
Public Class cls_Functions
    Inherits CanChart.frm_Main

    ''' <summary>
    ''' 36 rows: column 0 holds the letters A–Z and then the digits 0–9, and column 1 holds a
    ''' replacement character; fnc_Convert_AlphaNumeric scans column 0.
    ''' </summary>
    Public ConvTable_String(,) As String = New String(,) _
        {{"A", "S"}, {"B", "A"}, {"C", "Q"}, {"D", "K"}, {"E", "T"}, {"F", "8"}, {"G", "5"}, {"H", "B"}, {"I", "V"}, {"J", "Y"}, _
         {"K", "P"}, {"L", "2"}, {"M", "U"}, {"N", "N"}, {"O", "4"}, {"P", "3"}, {"Q", "X"}, {"R", "7"}, {"S", "W"}, {"T", "Z"}, _
         {"U", "6"}, {"V", "S"}, {"W", "C"}, {"X", "H"}, {"Y", "9"}, {"Z", "M"}, _
         {"0", "E"}, {"1", "G"}, {"2", "H"}, {"3", "D"}, {"4", "J"}, {"5", "Q"}, {"6", "M"}, {"7", "X"}, {"8", "R"}, {"9", "F"}}

    ''' <summary>
    ''' fnc_DomainMapper sets this when a domain cannot be converted to ASCII, and fnc_IsValidEmail
    ''' resets it; the regex evaluator has no other way to report a failure.
    ''' </summary>
    Public is_Invalid_Address As Boolean = False

    '********************************************************************************
    '　 convert string format "00:00" to Numeric (minutes)
    '********************************************************************************
    Public Function fnc_Conv_HHmm_to_Numeric(ByVal strHHmm As String) As Double

        Dim myStringArray() As String
        Dim intMaxIndex As Integer

        intMaxIndex = Replace(strHHmm, ":", ":").Count()

        ReDim myStringArray(0 To intMaxIndex - 1)
        ' Index 0 holds the hour text and index 1 the minute text; input without a colon has no
        ' index 1 and throws IndexOutOfRangeException.
        myStringArray = strHHmm.Split(":")
        Dim hh As String
        Dim mm As String
        hh = myStringArray(0)
        mm = myStringArray(1)
        ' mm / 60 is numeric, so hh is converted and added as a number, which gives hours: "02:45"
        ' gives 2 + 45 / 60 = 2.75.
        Return hh + (mm / 60)
    End Function

    '********************************************************************************
    '　 Get Field definition
    '********************************************************************************
    Public Function fnc_GetDataType(ByVal prmData As String) As String
        Dim myValue As String
        myValue = prmData
        Dim myNum_Long As Long

        Dim myNum_Dbl As Double
        Dim myNum_Date As Date
        ' Integers are caught first, so "123" is Long and never Double; "1.5" fails here and
        ' becomes Double.
        If Int64.TryParse(myValue, myNum_Long) Then
            Return "Long"
        End If

        If Double.TryParse(prmData, myNum_Dbl) Then
            Return "Double"
        End If

        If Date.TryParse(prmData, myNum_Date) Then
            Return "DateTime"
        End If

        ' Text that no parser accepts but that contains ":" or "/", such as "25:99", is still
        ' reported as DateTime; Nothing fails all three TryParse calls and then throws here.
        If prmData.Contains(":") OrElse prmData.Contains("/") Then
            Return "DateTime"
        Else
            Return "unknown"
        End If
    End Function

    '********************************************************************************
    '　 Change column number to column name like Excel.
    ' - parameter
    '   column : column number
    ' - column name
    '   e.g. 1->"A",  26->"Z",  27->"AA"
    '********************************************************************************
    Public Function fnc_ColumnNameR(ByVal column As Integer) As String
        ' (column - 1) Mod 26 maps 1..26 to A..Z and repeats every 26; column is expected to be 1
        ' or more.
        Dim ichar As String = Chr(65 + (column - 1) Mod 26)
        If column > 26 Then
            ' The prefix comes from recursion: 53 gives letter A and prefix Ceiling(27 / 26) = 2,
            ' which is "B", so the result is "BA"; 703 gives A with prefix 27, which itself yields
            ' "AA", so the result is "AAA".
            Return fnc_ColumnNameR(Math.Ceiling((column - 26) / 26)) + ichar
        End If
        Return ichar
    End Function

    '********************************************************************************
    '　 Determine whether it is Kanji.
    '********************************************************************************
    Public Shared Function fnc_IsKanji(ByVal inputChar As Char) As Boolean
        ' Compares the UTF-16 code with U+4E00–U+9FCF, U+F900–U+FAFF and U+3400–U+4DBF; because
        ' the function is Shared, it needs no instance.
        Return (&H4E00 <= AscW(inputChar) AndAlso AscW(inputChar) <= &H9FCF) OrElse _
               (&HF900 <= AscW(inputChar) AndAlso AscW(inputChar) <= &HFAFF) OrElse _
               (&H3400 <= AscW(inputChar) AndAlso AscW(inputChar) <= &H4DBF)
    End Function

    '********************************************************************************
    '　 Conversion of alphanumeric default value
    ' - parameter
    '   Input_AlphaNumeric : input text
    ' - Output
    '   Output_Str
    '********************************************************************************
    Public Function fnc_Convert_AlphaNumeric(ByVal Input_AlphaNumeric As String) As String
        'Returns the character that the table gives for Input_AlphaNumeric
        Dim intMax As Integer = ConvTable_String.GetUpperBound(0)

        ' The upper-cased input must equal a whole column-0 entry, so empty or multi-character
        ' input matches nothing and yields "?".
        For i As Integer = 0 To intMax
            If Input_AlphaNumeric.ToUpper = ConvTable_String(i, 0) Then
                If i < ConvTable_String.GetUpperBound(0) / 2 Then
                    Return ConvTable_String(i * 2, 1)
                Else
                    Return ConvTable_String(i / 2, 1)
                End If
            End If
        Next

        ' 該当がなかった場合
        Return "?"
    End Function
    '********************************************************************************
    '　 Conversion of hex
    ' - parameter
    '   Input_AlphaNumeric : input text
    ' - Output
    '   Output_Str
    '********************************************************************************
    Public Function fnc_Convert_Hex(ByVal Input_Kanji As String) As String
        '半角スペースを削除する
        Dim strKanji As String = Input_Kanji.Replace(" ", "")
        '全角スペースを削除する
        strKanji = strKanji.Replace("　", "")

        ' Only the first character left after removing spaces is used; empty or all-space input
        ' makes Substring throw ArgumentOutOfRangeException.
        Dim Output_Hex As String = ""
        ' AscW gives the code, ToString makes it decimal text, and Hex parses that text and
        ' formats it in hexadecimal: "A" gives 65, then "65", then "41".
        Output_Hex = Output_Hex & Hex(AscW(strKanji.Substring(0, 1)).ToString())

        Return Replace(Output_Hex, "&H", "", 1, -1, vbBinaryCompare)
    End Function
    ''' <summary>
    ''' Removes spaces and takes the first character as fnc_Convert_Hex does, but returns the code
    ''' in decimal: "A" gives "65".
    ''' </summary>
    Public Function fnc_Convert_Integer(ByVal Input_Kanji As String) As String
        '半角スペースを削除する
        Dim strKanji As String = Input_Kanji.Replace(" ", "")
        '全角スペースを削除する
        strKanji = strKanji.Replace("　", "")

        Dim Output_integer As String = ""
        Output_integer = Output_integer & AscW(strKanji.Substring(0, 1)).ToString()

        Return Output_integer
    End Function
    '********************************************************************************
    '　 Internet connection - yes or no -
    ' - parameter
    '   
    ' - Output
    '   Boolean
    '********************************************************************************
    Public Shared Function fnc_IsInternetConnected() As Boolean
        Dim strAdress As String = My.Settings.Internet_Check_Url
        Dim request As HttpWebRequest = Nothing
        Dim response As HttpWebResponse = Nothing

        Try
            ' HEAD fetches only the headers from the configured URL; no timeout is set, so
            ' HttpWebRequest's default applies.
            request = CType(WebRequest.Create(strAdress), HttpWebRequest)
            request.Method = "HEAD"
            response = CType(request.GetResponse(), HttpWebResponse)

            Return True     'Internet Connected
        Catch
            Return False    'Internet Disconnected
        Finally
            If (response IsNot Nothing) Then
                ' Close the response
                response.Close()
            End If
        End Try
    End Function

    '********************************************************************************
    '　 Mail Address check
    ' - parameter
    '  s_String
    ' - Output
    '   Boolean
    '********************************************************************************
    Public Function fnc_IsValidEmail(ByVal strIn As String) As Boolean
        '↓これがないとエラーも表示されない
        is_Invalid_Address = False

        ' The reset above must come before the Replace, or a failed domain from an earlier call
        ' would reject this address; Nothing or empty input stops here.
        If String.IsNullOrEmpty(strIn) Then Return False

        ' Use IdnMapping class to convert Internationalized Domain Names.
        Try
            ' The match runs from the first "@" to the end, and fnc_DomainMapper replaces the
            ' domain with its ASCII (Punycode) form; a match taking longer than 200 ms times out
            ' and returns False.
            strIn = Regex.Replace(strIn, _
                                  "(@)(.+)$", _
                                  AddressOf fnc_DomainMapper, _
                                  RegexOptions.None, _
                                  TimeSpan.FromMilliseconds(200))
        Catch e As RegexMatchTimeoutException
            Return False
        End Try

        If is_Invalid_Address Then Return False

        ' Return true if strIn is in valid e-mail format. 
        Try
            ' The local part is either quoted or starts and ends with a letter or digit, with no
            ' two dots in a row; the domain is either a bracketed dotted quad or dotted labels
            ' ending in a label of 2 to 17 characters; case is ignored.
            Return Regex.IsMatch(strIn, _
                                 "^(?("")(""[^""]+?""@)|(([0-9a-z]((\.(?!\.))|[-!#\$%&'\*\+/=\?\^`\{\}\|~\w])*)(?<=[0-9a-z])@))" & _
                                 "(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-z][-\w]*[0-9a-z]*\.)+[a-z0-9]{2,17}))$", _
                                 RegexOptions.IgnoreCase, TimeSpan.FromMilliseconds(250))
        Catch e As RegexMatchTimeoutException
            'Return false if the regular expression timed out
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Group 1 is "@" and group 2 is the domain; a new IdnMapping with default settings converts
    ''' it.
    ''' </summary>
    Public Function fnc_DomainMapper(ByVal match As Match) As String

        ' IdnMapping class with default property values.
        Dim idn As IdnMapping = New IdnMapping()

        Dim domainName As String = match.Groups(2).Value

        Try
            domainName = idn.GetAscii(domainName)
        Catch ex As ArgumentException
            ' The unconverted domain is returned, and the failure goes out through the field
            ' instead.
            is_Invalid_Address = True
        End Try

        Return match.Groups(1).Value + domainName
    End Function

End Class
