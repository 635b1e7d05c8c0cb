' Converts Vietnamese text between Unicode and two legacy encodings, strips diacritics, parses
' loosely typed numbers, builds FarPoint Spread number and percent cell types, fits sheet rows to
' their content, and removes an element from arrays. Every member is Shared, so callers use them
' without an instance. Each pair of encoding converters shares lookup arrays held at class level.
' These arrays are filled by whichever converter of the pair runs first and reused after that.
' Each pair relies on its arrays being aligned by index: entry n of one list is the counterpart of
' entry n of the other. The remaining helpers do not depend on each other or on that shared state.
Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports System.IO

Public Class cUtilities
#Region "Kiem tra su ton tai cua file"
    ''' <summary>
    ''' Returns False for Nothing or an empty name without touching the file system; otherwise the
    ''' result is File.Exists, which is also False for a directory path or a file the process cannot
    ''' access.
    ''' </summary>
    Public Shared Function CheckFileExist(ByRef FileName As String) As Boolean
        If FileName Is Nothing OrElse FileName = String.Empty Then
            Return False
        End If
        If File.Exists(FileName) = False Then Return False
        Return True
    End Function
#End Region

#Region "Ham Chung"
    ''' <summary>
    ''' Looks up each character of the Unicode string in UnicodeArray, searching from the start; on
    ''' the first match it takes the entry at the same index of TCVN3Array. Characters with no
    ''' match, such as plain letters, digits and punctuation, are copied unchanged. Nothing and ""
    ''' both return "".
    ''' </summary>
    Public Shared Function DoiUniCodeSangTCVN3(ByRef UnicodeText As String) As String
        If UnicodeText Is Nothing Then Return String.Empty

        ' Only UnicodeArray is tested, but both arrays are filled together here and in
        ' DoiTCVN3SangUniCode, so one check covers both whichever converter runs first.
        If UnicodeArray Is Nothing Then
            UnicodeArray = Split("á;à;ả;ã;ạ;ắ;ằ;ẳ;ẵ;ặ;ă;ấ;ầ;ẩ;ẫ;ậ;â;đ;é;è;ẻ;ẽ;ẹ;ế;ề;ể;ễ;ệ;ê;í;ì;ỉ;ĩ;ị;ó;ò;ỏ;õ;ọ;ớ;ờ;ở;ỡ;ợ;ơ;ố;ồ;ổ;ỗ;ộ;ô;ú;ù;ủ;ũ;ụ;ứ;ừ;ử;ữ;ự;ư;ý;ỳ;ỷ;ỹ;ỵ;Á;À;Ả;Ã;Ạ;Ắ;Ằ;Ẳ;Ẵ;Ặ;Ă;Ấ;Ầ;Ẩ;Ẫ;Ậ;Â;Đ;É;È;Ẻ;Ẽ;Ẹ;Ế;Ề;Ể;Ễ;Ệ;Ê;Í;Ì;Ỉ;Ĩ;Ị;Ó;Ò;Ỏ;Õ;Ọ;Ớ;Ờ;Ở;Ỡ;Ợ;Ơ;Ố;Ồ;Ổ;Ỗ;Ộ;Ô;Ú;Ù;Ủ;Ũ;Ụ;Ứ;Ừ;Ử;Ữ;Ự;Ư;Ý;Ỳ;Ỷ;Ỹ;Ỵ", ";")
            ' Must hold the same number of entries as UnicodeArray, in matching order, because the
            ' conversion in both directions goes by shared index; ChrW(173) is spliced in by
            ' concatenation rather than typed in the literal.
            TCVN3Array = Split("¸;µ;¶;·;¹;¾;»;¼;½;Æ;¨;Ê;Ç;È;É;Ë;©;®;Ð;Ì;Î;Ï;Ñ;Õ;Ò;Ó;Ô;Ö;ª;Ý;×;Ø;Ü;Þ;ã;ß;á;â;ä;í;ê;ë;ì;î;¬;è;å;æ;ç;é;«;ó;ï;ñ;ò;ô;ø;õ;ö;÷;ù;" & ChrW(173) & ";ý;ú;û;ü;þ;¸;µ;¶;·;¹;¾;»;¼;½;Æ;¡;Ê;Ç;È;É;Ë;¢;§;Ð;Ì;Î;Ï;Ñ;Õ;Ò;Ó;Ô;Ö;£;Ý;×;Ø;Ü;Þ;ã;ß;á;â;ä;í;ê;ë;ì;î;¥;è;å;æ;ç;é;¤;ó;ï;ñ;ò;ô;ø;õ;ö;÷;ù;¦;ý;ú;û;ü;þ", ";")
        End If
        ' Length minus one is the last index, so an empty string gives -1 and falls to the Else
        ' branch.
        Dim intLen As Short = UnicodeText.Length - 1
        If intLen > -1 Then
            Dim i As Short, intCount As Short
            Dim strCheck As String
            Dim intUBound As Short = UnicodeArray.GetUpperBound(0)
            Dim strOut As String = String.Empty
            For i = 0 To intLen
                strCheck = UnicodeText.Substring(i, 1)
                ' Linear search over the whole table for each input character; Exit For stops at
                ' the lowest matching index.
                For intCount = 0 To intUBound
                    If strCheck = UnicodeArray(intCount) Then
                        strCheck = TCVN3Array(intCount)
                        Exit For
                    End If
                Next
                ' Unmatched characters reach here unchanged, because strCheck is only overwritten
                ' on a match.
                strOut &= strCheck
            Next
            Return strOut
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Works in the reverse direction of DoiUniCodeSangTCVN3: each character is searched in
    ''' TCVN3Array and replaced by the UnicodeArray entry at the same index. The search stops at the
    ''' lowest matching index, so if a value occurs at several indexes of TCVN3Array, it always
    ''' becomes the Unicode entry found first in the list.
    ''' </summary>
    Public Shared Function DoiTCVN3SangUniCode(ByRef TCVN3Text As String) As String
        If TCVN3Text Is Nothing Then Return String.Empty
        If UnicodeArray Is Nothing Then
            UnicodeArray = Split("á;à;ả;ã;ạ;ắ;ằ;ẳ;ẵ;ặ;ă;ấ;ầ;ẩ;ẫ;ậ;â;đ;é;è;ẻ;ẽ;ẹ;ế;ề;ể;ễ;ệ;ê;í;ì;ỉ;ĩ;ị;ó;ò;ỏ;õ;ọ;ớ;ờ;ở;ỡ;ợ;ơ;ố;ồ;ổ;ỗ;ộ;ô;ú;ù;ủ;ũ;ụ;ứ;ừ;ử;ữ;ự;ư;ý;ỳ;ỷ;ỹ;ỵ;Á;À;Ả;Ã;Ạ;Ắ;Ằ;Ẳ;Ẵ;Ặ;Ă;Ấ;Ầ;Ẩ;Ẫ;Ậ;Â;Đ;É;È;Ẻ;Ẽ;Ẹ;Ế;Ề;Ể;Ễ;Ệ;Ê;Í;Ì;Ỉ;Ĩ;Ị;Ó;Ò;Ỏ;Õ;Ọ;Ớ;Ờ;Ở;Ỡ;Ợ;Ơ;Ố;Ồ;Ổ;Ỗ;Ộ;Ô;Ú;Ù;Ủ;Ũ;Ụ;Ứ;Ừ;Ử;Ữ;Ự;Ư;Ý;Ỳ;Ỷ;Ỹ;Ỵ", ";")
            TCVN3Array = Split("¸;µ;¶;·;¹;¾;»;¼;½;Æ;¨;Ê;Ç;È;É;Ë;©;®;Ð;Ì;Î;Ï;Ñ;Õ;Ò;Ó;Ô;Ö;ª;Ý;×;Ø;Ü;Þ;ã;ß;á;â;ä;í;ê;ë;ì;î;¬;è;å;æ;ç;é;«;ó;ï;ñ;ò;ô;ø;õ;ö;÷;ù;" & ChrW(173) & ";ý;ú;û;ü;þ;¸;µ;¶;·;¹;¾;»;¼;½;Æ;¡;Ê;Ç;È;É;Ë;¢;§;Ð;Ì;Î;Ï;Ñ;Õ;Ò;Ó;Ô;Ö;£;Ý;×;Ø;Ü;Þ;ã;ß;á;â;ä;í;ê;ë;ì;î;¥;è;å;æ;ç;é;¤;ó;ï;ñ;ò;ô;ø;õ;ö;÷;ù;¦;ý;ú;û;ü;þ", ";")
        End If

        Dim intLen As Short = TCVN3Text.Length - 1
        If intLen > -1 Then
            Dim i As Short, intCount As Short
            Dim strCheck As String
            ' The bound comes from UnicodeArray while the loop indexes TCVN3Array; this relies on
            ' the two lists having equal length.
            Dim intUBound As Short = UnicodeArray.GetUpperBound(0)
            Dim strOut As String = String.Empty
            For i = 0 To intLen
                strCheck = TCVN3Text.Substring(i, 1)
                For intCount = 0 To intUBound
                    If strCheck = TCVN3Array(intCount) Then
                        strCheck = UnicodeArray(intCount)
                        Exit For
                    End If
                Next
                strOut &= strCheck
            Next
            Return strOut
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Replaces each Unicode character with its VNI form, which may be one or two characters; for
    ''' example "ắ" (index 0) becomes "aé". The lowercase pair is tested before the uppercase pair
    ''' at each j, and the first hit ends the search. Characters found in neither list are copied
    ''' unchanged.
    ''' </summary>
    Public Shared Function DoiUnicodeSangVNI(ByRef Text As String) As String
        If Text Is Nothing Then Return String.Empty
        Dim i, j As Short
        Dim Ky_Tu, Text_Moi As String, SoDongMang As Short

        ' Only ChuoiVNIThuong is tested, but all four arrays are assigned in this block, which is
        ' the same one DoiVNISangUnicode runs, so a single check covers them.
        If ChuoiVNIThuong Is Nothing Then
            ' ChuoiUNIThuong pairs with ChuoiVNIThuong by index, and ChuoiUNIHoa pairs with
            ' ChuoiVNIHoa; all four lists must keep the same length and order.
            ChuoiUNIThuong = New String() {"ắ", "ằ", "ẳ", "ẵ", "ặ", _
                            "ă", "ấ", "ầ", "ẩ", "ẫ", _
                            "ậ", "â", "đ", "é", "è", _
                            "ẻ", "ẽ", "ẹ", "ế", "ề", _
                            "ể", "ễ", "ệ", "ê", "í", _
                            "ì", "ỉ", "ĩ", "ị", "ó", _
                            "ò", "ỏ", "õ", "ọ", "ớ", _
                            "ờ", "ở", "ỡ", "ợ", "ơ", _
                            "ố", "ồ", "ổ", "ỗ", "ộ", _
                            "ô", "ú", "ù", "ủ", "ũ", _
                            "ụ", "ứ", "ừ", "ử", "ữ", _
                            "ự", "ư", "ý", "ỳ", "ỷ", _
                            "ỹ", "ỵ", "á", "à", "ả", _
                            "ã", "ạ"}

            ChuoiVNIThuong = New String() {"aé", "aè", "aú", "aü", "aë", _
                            "aê", "aá", "aà", "aå", "aã", _
                            "aä", "aâ", "ñ", "eù", "eø", _
                            "eû", "eõ", "eï", "eá", "eà", _
                            "eå", "eã", "eä", "eâ", "í", _
                            "ì", "æ", "ó", "ò", "où", _
                            "oø", "oû", "oõ", "oï", "ôù", _
                            "ôø", "ôû", "ôõ", "ôï", "ô", _
                            "oá", "oà", "oå", "oã", "oä", _
                            "oâ", "uù", "uø", "uû", "uõ", _
                            "uï", "öù", "öø", "öû", "öõ", _
                            "öï", "ö", "yù", "yø", "yû", _
                            "yõ", "î", "aù", "aø", "aû", _
                            "aõ", "aï"}

            ChuoiUNIHoa = New String() {"Ắ", "Ằ", "Ẳ", "Ẵ", "Ặ", _
                            "Ă", "Ấ", "Ầ", "Ẩ", "Ẫ", _
                            "Ậ", "Â", "Đ", "É", "È", _
                            "Ẻ", "Ẽ", "Ẹ", "Ế", "Ề", _
                            "Ể", "Ễ", "Ệ", "Ê", "Í", _
                            "Ì", "Ỉ", "Ĩ", "Ị", "Ó", _
                            "Ò", "Ỏ", "Õ", "Ọ", "Ớ", _
                            "Ờ", "Ở", "Ỡ", "Ợ", "Ơ", _
                            "Ố", "Ồ", "Ổ", "Ỗ", "Ộ", _
                            "Ô", "Ú", "Ù", "Ủ", "Ũ", _
                            "Ụ", "Ứ", "Ừ", "Ử", "Ữ", _
                            "Ự", "Ư", "Ý", "Ỳ", "Ỷ", _
                            "Ỹ", "Ỵ", "Á", "À", "Ả", _
                            "Ã", "Ạ"}

            ChuoiVNIHoa = New String() {"AÉ", "AÈ", "AÚ", "AÜ", "AË", _
                            "AÊ", "AÁ", "AÀ", "AÅ", "AÃ", _
                            "AÄ", "AÂ", "Ñ", "EÙ", "EØ", _
                            "EÛ", "EÕ", "EÏ", "EÁ", "EÀ", _
                            "EÅ", "EÃ", "EÄ", "EÂ", "Í", _
                            "Ì", "Æ", "Ó", "Ò", "OÙ", _
                            "OØ", "OÛ", "OÕ", "OÏ", "ÔÙ", _
                            "ÔØ", "ÔÛ", "ÔÕ", "ÔÏ", "Ô", _
                            "OÁ", "OÀ", "OÅ", "OÃ", "OÄ", _
                            "OÂ", "UÙ", "UØ", "UÛ", "UÕ", _
                            "UÏ", "ÖÙ", "ÖØ", "ÖÛ", "ÖÕ", _
                            "ÖÏ", "Ö", "YÙ", "YØ", "YÛ", _
                            "YÕ", "Î", "AÙ", "AØ", "AÛ", _
                            "AÕ", "AÏ"}
        End If

        ' The lowercase list's bound also drives the uppercase lookups, which relies on all four
        ' arrays being the same length.
        SoDongMang = ChuoiUNIThuong.GetUpperBound(0)
        Text_Moi = String.Empty

        For i = 0 To Text.Length - 1
            Ky_Tu = Text.Substring(i, 1)
            For j = 0 To SoDongMang
                If Ky_Tu = ChuoiUNIThuong(j) Then
                    Ky_Tu = ChuoiVNIThuong(j)
                    Exit For
                End If
                If Ky_Tu = ChuoiUNIHoa(j) Then
                    Ky_Tu = ChuoiVNIHoa(j)
                    Exit For
                End If
            Next
            Text_Moi &= Ky_Tu
        Next
        Ky_Tu = Nothing

        Return Text_Moi
    End Function
    ''' <summary>
    ''' Works on substrings rather than single characters, because VNI may spell one letter with two
    ''' characters. For each index in array order, every lowercase VNI sequence and then every
    ''' uppercase one is replaced throughout the text by its Unicode letter. Text is ByRef and is
    ''' reassigned, so a variable passed by the caller also receives the converted string.
    ''' </summary>
    Public Shared Function DoiVNISangUnicode(ByRef Text As String) As String
        If Text Is Nothing Then Return String.Empty
        Dim i As Short
        Dim SoDongMang As Short


        If ChuoiVNIThuong Is Nothing Then
            ChuoiUNIThuong = New String() {"ắ", "ằ", "ẳ", "ẵ", "ặ", _
                            "ă", "ấ", "ầ", "ẩ", "ẫ", _
                            "ậ", "â", "đ", "é", "è", _
                            "ẻ", "ẽ", "ẹ", "ế", "ề", _
                            "ể", "ễ", "ệ", "ê", "í", _
                            "ì", "ỉ", "ĩ", "ị", "ó", _
                            "ò", "ỏ", "õ", "ọ", "ớ", _
                            "ờ", "ở", "ỡ", "ợ", "ơ", _
                            "ố", "ồ", "ổ", "ỗ", "ộ", _
                            "ô", "ú", "ù", "ủ", "ũ", _
                            "ụ", "ứ", "ừ", "ử", "ữ", _
                            "ự", "ư", "ý", "ỳ", "ỷ", _
                            "ỹ", "ỵ", "á", "à", "ả", _
                            "ã", "ạ"}

            ChuoiVNIThuong = New String() {"aé", "aè", "aú", "aü", "aë", _
                            "aê", "aá", "aà", "aå", "aã", _
                            "aä", "aâ", "ñ", "eù", "eø", _
                            "eû", "eõ", "eï", "eá", "eà", _
                            "eå", "eã", "eä", "eâ", "í", _
                            "ì", "æ", "ó", "ò", "où", _
                            "oø", "oû", "oõ", "oï", "ôù", _
                            "ôø", "ôû", "ôõ", "ôï", "ô", _
                            "oá", "oà", "oå", "oã", "oä", _
                            "oâ", "uù", "uø", "uû", "uõ", _
                            "uï", "öù", "öø", "öû", "öõ", _
                            "öï", "ö", "yù", "yø", "yû", _
                            "yõ", "î", "aù", "aø", "aû", _
                            "aõ", "aï"}

            ChuoiUNIHoa = New String() {"Ắ", "Ằ", "Ẳ", "Ẵ", "Ặ", _
                            "Ă", "Ấ", "Ầ", "Ẩ", "Ẫ", _
                            "Ậ", "Â", "Đ", "É", "È", _
                            "Ẻ", "Ẽ", "Ẹ", "Ế", "Ề", _
                            "Ể", "Ễ", "Ệ", "Ê", "Í", _
                            "Ì", "Ỉ", "Ĩ", "Ị", "Ó", _
                            "Ò", "Ỏ", "Õ", "Ọ", "Ớ", _
                            "Ờ", "Ở", "Ỡ", "Ợ", "Ơ", _
                            "Ố", "Ồ", "Ổ", "Ỗ", "Ộ", _
                            "Ô", "Ú", "Ù", "Ủ", "Ũ", _
                            "Ụ", "Ứ", "Ừ", "Ử", "Ữ", _
                            "Ự", "Ư", "Ý", "Ỳ", "Ỷ", _
                            "Ỹ", "Ỵ", "Á", "À", "Ả", _
                            "Ã", "Ạ"}

            ChuoiVNIHoa = New String() {"AÉ", "AÈ", "AÚ", "AÜ", "AË", _
                            "AÊ", "AÁ", "AÀ", "AÅ", "AÃ", _
                            "AÄ", "AÂ", "Ñ", "EÙ", "EØ", _
                            "EÛ", "EÕ", "EÏ", "EÁ", "EÀ", _
                            "EÅ", "EÃ", "EÄ", "EÂ", "Í", _
                            "Ì", "Æ", "Ó", "Ò", "OÙ", _
                            "OØ", "OÛ", "OÕ", "OÏ", "ÔÙ", _
                            "ÔØ", "ÔÛ", "ÔÕ", "ÔÏ", "Ô", _
                            "OÁ", "OÀ", "OÅ", "OÃ", "OÄ", _
                            "OÂ", "UÙ", "UØ", "UÛ", "UÕ", _
                            "UÏ", "ÖÙ", "ÖØ", "ÖÛ", "ÖÕ", _
                            "ÖÏ", "Ö", "YÙ", "YØ", "YÛ", _
                            "YÕ", "Î", "AÙ", "AØ", "AÛ", _
                            "AÕ", "AÏ"}
        End If

        SoDongMang = ChuoiUNIThuong.GetUpperBound(0)

        ' Array order decides the result. For example, "ôù" at index 34 is replaced before the
        ' lone "ô" at index 39, and "öù" at 51 before "ö" at 56. This way a two-character sequence
        ' is consumed whole before its first character could be replaced on its own.
        For i = 0 To SoDongMang
            Text = Text.Replace(ChuoiVNIThuong(i), ChuoiUNIThuong(i))
            Text = Text.Replace(ChuoiVNIHoa(i), ChuoiUNIHoa(i))
        Next

        Return Text
    End Function
    ''' <summary>
    ''' Replaces each accented Vietnamese letter with its base Latin letter and keeps its case;
    ''' anything not listed passes through. Example: "Đường" gives "Duong", since Đ becomes D, ư
    ''' becomes u and ờ becomes o, while n and g are unchanged. Nothing and "" return "".
    ''' </summary>
    Public Shared Function DoiUnicodeSangKhongDau(ByRef Text As String) As String
        If Text Is Nothing OrElse Text = String.Empty Then Return String.Empty
        Dim i As Short, Ky_Tu As Char, TextMoi As String
        TextMoi = String.Empty
        For i = 0 To Text.Length - 1
            ' The one-character Substring is stored as a Char, and each Case compares it with
            ' one-character string constants.
            Ky_Tu = Text.Substring(i, 1)
            Select Case Ky_Tu
                Case "á", "à", "ả", "ã", "ạ", "ă", "ắ", "ằ", "ẳ", "ẵ", "ặ", "â", "ấ", "ầ", "ẩ", "ẫ", "ậ" : Ky_Tu = "a"
                Case "Á", "À", "Ả", "Ã", "Ạ", "Ă", "Ắ", "Ằ", "Ẳ", "Ẵ", "Ặ", "Â", "Ấ", "Ầ", "Ẩ", "Ẫ", "Ậ" : Ky_Tu = "A"
                Case "đ" : Ky_Tu = "d"
                Case "Đ" : Ky_Tu = "D"
                Case "é", "è", "ẻ", "ẽ", "ẹ", "ê", "ế", "ề", "ể", "ễ", "ệ" : Ky_Tu = "e"
                Case "É", "È", "Ẻ", "Ẽ", "Ẹ", "Ê", "Ế", "Ề", "Ể", "Ễ", "Ệ" : Ky_Tu = "E"
                Case "í", "ì", "ỉ", "ĩ", "ị" : Ky_Tu = "i"
                Case "Í", "Ì", "Ỉ", "Ĩ", "Ị" : Ky_Tu = "I"
                Case "ó", "ò", "ỏ", "õ", "ọ", "ơ", "ớ", "ờ", "ở", "ỡ", "ợ", "ô", "ố", "ồ", "ổ", "ỗ", "ộ" : Ky_Tu = "o"
                Case "Ó", "Ò", "Ỏ", "Õ", "Ọ", "Ơ", "Ớ", "Ờ", "Ở", "Ỡ", "Ợ", "Ô", "Ố", "Ồ", "Ổ", "Ỗ", "Ộ" : Ky_Tu = "O"
                Case "ú", "ù", "ủ", "ũ", "ụ", "ư", "ứ", "ừ", "ử", "ữ", "ự" : Ky_Tu = "u"
                Case "Ú", "Ù", "Ủ", "Ũ", "Ụ", "Ư", "Ứ", "Ừ", "Ử", "Ữ", "Ự" : Ky_Tu = "U"
                Case "ý", "ỳ", "ỷ", "ỹ", "ỵ" : Ky_Tu = "y"
                Case "Ý", "Ỳ", "Ỷ", "Ỹ", "Ỵ" : Ky_Tu = "Y"
            End Select
            ' Unlisted characters reach here as read, because Ky_Tu changes only when a Case
            ' matches.
            TextMoi &= Ky_Tu
        Next

        Return TextMoi
    End Function

    ''' <summary>
    ''' Parses a number typed with spaces and with a comma or a dot as the decimal mark. Spaces are
    ''' removed, commas become dots, and Val reads the leading numeric part, always treating the dot
    ''' as the decimal mark whatever the current culture. Example: " 12,5 " becomes "12.5", giving
    ''' 12.5. Nothing, a blank string, or text that does not start with a number gives 0.
    ''' </summary>
    Public Shared Function CDblK(ByRef Text As String) As Double
        If Text Is Nothing Then Return 0

        Dim strTemp As String
        strTemp = Text.Replace(" ", String.Empty)
        If strTemp <> String.Empty Then
            strTemp = strTemp.Replace(","c, "."c)
            Return Val(strTemp)
        End If
        Return 0

    End Function
#End Region

#Region "Tao Cot Kieu So"
    ''' <summary>
    ''' Builds a Spread number cell with the given decimal places and separators. It shows the
    ''' thousands separator, a leading zero before the decimal mark, word wrap, and accepts values
    ''' from -999,999,999,999 to 999,999,999,999.
    ''' </summary>
    Public Shared Function TaoNumberCellType(ByRef DecimalPlaces As Short, ByRef DecimalSeparator As String, ByRef Separator As String) As NumberCellType
        Dim mCellType As New NumberCellType
        With mCellType
            .DecimalPlaces = DecimalPlaces
            .DecimalSeparator = DecimalSeparator
            .Separator = Separator
            .WordWrap = True
            .LeadingZero = CellType.LeadingZero.Yes
            .FixedPoint = False
            .ShowSeparator = True
            .MaximumValue = 999999999999.0#
            .MinimumValue = -999999999999.0#
        End With
        Return mCellType
    End Function

    ''' <summary>
    ''' Same settings as the three-argument overload, except that the caller decides whether the
    ''' thousands separator is shown.
    ''' </summary>
    Public Shared Function TaoNumberCellType(ByRef DecimalPlaces As Short, ByRef DecimalSeparator As String, ByRef Separator As String, ByRef ShowSeparator As Boolean) As NumberCellType
        Dim mCellType As New NumberCellType
        With mCellType
            .DecimalPlaces = DecimalPlaces
            .DecimalSeparator = DecimalSeparator
            .Separator = Separator
            .WordWrap = True
            .LeadingZero = CellType.LeadingZero.Yes
            .FixedPoint = False
            .ShowSeparator = ShowSeparator
            .MaximumValue = 999999999999.0#
            .MinimumValue = -999999999999.0#
        End With
        Return mCellType
    End Function

    ''' <summary>
    ''' DecimalPlaces is never set, so the cell keeps whatever default NumberCellType starts with.
    ''' </summary>
    Public Shared Function TaoNumberCellType(ByRef DecimalSeparator As String, ByRef Separator As String, ByRef ShowSeparator As Boolean) As NumberCellType
        Dim mCellType As New NumberCellType
        With mCellType
            .DecimalSeparator = DecimalSeparator
            .Separator = Separator
            .WordWrap = True
            .LeadingZero = CellType.LeadingZero.Yes
            .FixedPoint = False
            .ShowSeparator = ShowSeparator
            .MaximumValue = 999999999999.0#
            .MinimumValue = -999999999999.0#
        End With
        Return mCellType
    End Function


    ''' <summary>
    ''' Percent version of the four-argument number builder, with the same separators, flags and
    ''' value range.
    ''' </summary>
    Public Shared Function TaoPercentCellType(ByRef DecimalPlaces As Short, ByRef DecimalSeparator As String, ByRef Separator As String, ByRef ShowSeparator As Boolean) As PercentCellType
        Dim mCellType As New PercentCellType
        With mCellType
            .DecimalPlaces = DecimalPlaces
            .DecimalSeparator = DecimalSeparator
            .Separator = Separator
            .WordWrap = True
            .LeadingZero = CellType.LeadingZero.Yes
            .FixedPoint = False
            .ShowSeparator = ShowSeparator
            .MaximumValue = 999999999999.0#
            .MinimumValue = -999999999999.0#
        End With
        Return mCellType
    End Function

    ''' <summary>
    ''' Like the four-argument percent builder but without DecimalPlaces, so the type's default is
    ''' kept.
    ''' </summary>
    Public Shared Function TaoPercentCellType(ByRef DecimalSeparator As String, ByRef Separator As String, ByRef ShowSeparator As Boolean) As PercentCellType
        Dim mCellType As New PercentCellType
        With mCellType
            .DecimalSeparator = DecimalSeparator
            .Separator = Separator
            .WordWrap = True
            .LeadingZero = CellType.LeadingZero.Yes
            .FixedPoint = False
            .ShowSeparator = ShowSeparator
            .MaximumValue = 999999999999.0#
            .MinimumValue = -999999999999.0#
        End With
        Return mCellType
    End Function
#End Region

#Region "Tu Dong Gian Dong"
    ''' <summary>
    ''' Sets rows DongDau through DongCuoi inclusive to the height Spread reports as preferred for
    ''' their content, plus 2 units. If DongDau is greater than DongCuoi, the loop does nothing; the
    ''' indexes are not checked against the sheet's row count here.
    ''' </summary>
    Public Shared Sub TuDongGianDong(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByRef DongDau As Integer, ByRef DongCuoi As Integer)
        Dim i As Integer, chieucao As Double
        For i = DongDau To DongCuoi
            chieucao = Sheet.Rows(i).GetPreferredHeight + 2
            Sheet.Rows(i).Height = chieucao
        Next
    End Sub
#End Region

#Region "Xoa phan tu trong mang"
    ''' <summary>
    ''' Removes the element at ViTri by shifting each later element one place left, then shrinking
    ''' the array by one with ReDim Preserve. Example: {True, False, True} with ViTri 1 gives Ubound
    ''' 1; Mang(1) takes Mang(2), then the array is cut to {True, True}. If ViTri is the last index,
    ''' the loop does not run and only the shrink happens. Mang is ByRef because ReDim and the
    ''' Nothing assignment both replace the caller's array reference.
    ''' </summary>
    Public Shared Sub XoaPhanTu(ByRef Mang() As Boolean, ByRef ViTri As Integer)
        Dim i, Ubound As Integer
        If Mang Is Nothing = False Then
            ' The upper bound after removal; -1 means the array held one element, which is then
            ' replaced by Nothing whatever ViTri is.
            Ubound = Mang.GetUpperBound(0) - 1
            If Ubound > -1 Then
                For i = ViTri To Ubound
                    Mang(i) = Mang(i + 1)
                Next
                ' Preserve keeps the shifted elements and drops the last slot, which at this point
                ' holds a copy of its neighbour.
                ReDim Preserve Mang(Ubound)
            Else
                Mang = Nothing
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same shift and shrink as the Boolean overload, applied to a Short array, with the same
    ''' one-element case.
    ''' </summary>
    Public Shared Sub XoaPhanTu(ByRef Mang() As Short, ByRef ViTri As Integer)
        Dim i, Ubound As Integer
        If Mang Is Nothing = False Then
            Ubound = Mang.GetUpperBound(0) - 1
            If Ubound > -1 Then
                For i = ViTri To Ubound
                    Mang(i) = Mang(i + 1)
                Next
                ReDim Preserve Mang(Ubound)
            Else
                Mang = Nothing
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same shift and shrink again, for Integer arrays; a nil array is left as Nothing.
    ''' </summary>
    Public Shared Sub XoaPhanTu(ByRef Mang() As Integer, ByRef ViTri As Integer)
        Dim i, Ubound As Integer
        If Mang Is Nothing = False Then
            Ubound = Mang.GetUpperBound(0) - 1
            If Ubound > -1 Then
                For i = ViTri To Ubound
                    Mang(i) = Mang(i + 1)
                Next
                ReDim Preserve Mang(Ubound)
            Else
                Mang = Nothing
            End If
        End If
    End Sub


    ''' <summary>
    ''' For Object arrays the loop moves references, so the elements themselves are not copied; the
    ''' reference in the dropped last slot is released by ReDim.
    ''' </summary>
    Public Shared Sub XoaPhanTu(ByRef Mang() As Object, ByRef ViTri As Integer)
        Dim i, Ubound As Integer
        If Mang Is Nothing = False Then
            Ubound = Mang.GetUpperBound(0) - 1
            If Ubound > -1 Then
                For i = ViTri To Ubound
                    Mang(i) = Mang(i + 1)
                Next
                ReDim Preserve Mang(Ubound)
            Else
                Mang = Nothing
            End If
        End If
    End Sub
#End Region

End Class
