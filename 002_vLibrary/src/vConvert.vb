' Converts loosely typed values to numbers and display strings and back. The numeric and string
' coercions fall back to 0 or an empty string instead of raising. FormatNumber groups digits using
' the shared sSeparator and sDecimal, and ToNumber strips that grouping again, so text written by
' one is read back by the other only while both fields keep the values they had. NumToString1
' spells a string of digits out in Vietnamese words using fixed word tables.
Imports vLibrary.vStrings
Public Class vConvert
    ''' <summary>
    ''' Thousands-group mark written by FormatNumber and stripped by ToNumber; being Shared, a
    ''' change affects every caller in the process.
    ''' </summary>
    Public Shared sSeparator As String = "."
    ''' <summary>
    ''' Decimal mark written by FormatNumber; ToNumber maps it to the current culture's separator
    ''' before parsing.
    ''' </summary>
    Public Shared sDecimal As String = ","
    Public Shared Function CDouble(ByVal value As Object, Optional ByVal mDecimal As Long = 0) As Double
        On Error Resume Next
        Dim vReturn As Double = 0
        If IsNumeric(value) Then
            ' A positive mDecimal is used as given, the default 0 means 2 places and any negative
            ' value means 0 places, so CDouble(3.14159) gives 3.14 and CDouble(3.6, -1) gives 4.
            ' Non-numeric input returns 0.
            vReturn = Math.Round(CDbl(value), IIf(mDecimal > 0, mDecimal, IIf(mDecimal = 0, 2, 0)))
        End If
        Return vReturn
    End Function
    Public Shared Function CIng(ByVal value As Object) As Long
        Dim vReturn As Long = 0
        ' Non-numeric input gives 0 instead of an exception; CLng rounds a fraction to the nearest
        ' integer, with ties going to even.
        If IsNumeric(value) Then vReturn = CLng(value)
        Return vReturn
    End Function
    Public Shared Function CString(ByVal value As Object) As String
        ' Nothing and DBNull both become an empty string, so database fields can be passed in
        ' directly; any other value is converted to text and trimmed.
        If IsNothing(value) Or IsDBNull(value) Then
            Return ""
        Else
            Return Trim(value)
        End If
    End Function
    Public Shared Function FormatNumber(ByVal mValue As Object) As String
        '----Format so theo Nghin
        Dim Rv As String = ""
        Dim sValue As String = Trim(mValue)
        Dim sMath As String = Mid(sValue, 1, 1)
        Dim lenNumb As Long
        Dim posDecimal As Long
        ' A leading sign is kept in sMath and removed, so only digits are grouped; it is put back
        ' in front at the end.
        If sMath = "+" Or sMath = "-" Then
            sValue = Right(sValue, Len(sValue) - 1)
        Else
            sMath = ""
        End If
        lenNumb = Len(sValue)
        Dim vDec As String = ""

        ' The first '.' is taken as the decimal point, and the first ',' is used only when there
        ' is no '.'; everything after it is copied unchanged as the fraction.
        posDecimal = InStr(sValue, ".")
        If posDecimal = 0 Then posDecimal = InStr(sValue, ",")

        If posDecimal <> 0 Then
            vDec = Right(sValue, lenNumb - posDecimal)
            sValue = Left(sValue, posDecimal - 1)
        End If
        On Error Resume Next
        lenNumb = Len(sValue)
        ' Takes three characters at a time from the right and puts sSeparator between groups. For
        ' example, "-1234567.5" gives the sign "-", the groups "567" and "234" and a leftover "1",
        ' which yields "-1.234.567,5" with the default marks.
        Do While lenNumb >= 3
            If Rv <> "" Then
                Rv = Right(sValue, 3) & sSeparator & Rv
            Else
                Rv = Right(sValue, 3)
            End If
            sValue = Left(sValue, lenNumb - 3)
            lenNumb = Len(sValue)
        Loop
        If lenNumb > 0 Then
            If Rv <> "" Then
                Rv = sValue & sSeparator & Rv
            Else
                Rv = sValue
            End If
        End If
        If vDec <> "" Then
            Rv = sMath & Rv & sDecimal & vDec
        Else
            Rv = sMath & Rv
        End If

        Return Rv
    End Function
    Public Shared Function ToNumber(ByVal mValue As String) As Double
        Dim dob As Double
        ' This local shadows the shared sDecimal and holds the culture's currency decimal
        ' separator, which is the one CDbl accepts; the shared field is reached as
        ' vConvert.sDecimal.
        Dim sDecimal As String = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
        Dim sValue = mValue
        ' Group marks go first, then the shared decimal mark is swapped: "1.234,5" becomes
        ' "1234,5" and then, under a culture using '.', "1234.5", which parses to 1234.5. Text
        ' that still is not numeric gives 0.
        sValue = Replace(sValue, sSeparator, "")
        sValue = Replace(sValue, vConvert.sDecimal, sDecimal)
        If IsNumeric(sValue) Then
            dob = CDbl(sValue)
        Else
            dob = 0
        End If
        Return dob
    End Function
    Public Shared Function NumToString1(ByVal StrNumberValue As String) As String
        'Purpose:
        ' This function changes a Numeric string to a String.
        On Error GoTo NumToString1_Error
        Dim vStr As String
        Dim LeftString, RightString As String
        Dim Strings0(), Strings1(), Strings2() As String
        Dim Unit, Digit As String
        Dim St, Strkq, Strpv As String
        Dim Cs, Cs1, Cs2, Cs3, Cslast, I, L As Integer

        vStr = ""
        ' Index 0 of Strings1 is left unset, so a zero digit never picks a word; Strings0 holds
        ' the group scale words and Strings2 the in-group words for units, tens and hundreds.
        ReDim Strings1(11), Strings2(10), Strings0(10)
        St = StrNumberValue
        Strings1(1) = "một" : Strings1(2) = "hai" : Strings1(3) = "ba" : Strings1(4) = "bốn"
        Strings1(5) = "năm" : Strings1(6) = "sáu" : Strings1(7) = "bảy" : Strings1(8) = "tám"
        Strings1(9) = "chín"

        Strings0(0) = ""
        Strings0(1) = "nghìn" : Strings0(2) = "triệu" : Strings0(3) = "tỷ"

        Strings2(1) = "lẻ" : Strings2(2) = "mươi" : Strings2(3) = "trăm"

        Unit = "mười" : Digit = "mốt" : RightString = "lăm"

        ' Lay tong so so o phan nguyen

        Cs2 = Len(St)
        Cs = 0
        L = 3
        I = 1
        Strkq = "" : Strpv = ""
        ' A zero value, which includes empty or non-numeric text since Val reads those as 0, jumps
        ' straight to "không".
        If Val(St) = 0 Then
            Strkq = "không"
            GoTo C0
        End If
        Do While I <= Cs2
            Cs1 = 1
            vStr = ""
            'Lap tu cuoi len dau
            Do While Cs1 <= L And I <= Cs2
                Cs3 = Val(Mid$(St, Cs2 - I + 1, 1))
                Select Case Cs1
                    ' Units digit: after a zero tens digit it takes "lẻ", a 5 after a nonzero tens
                    ' digit reads "lăm", and a 1 reads "mốt" unless the tens digit is also 1. For
                    ' example, "125" builds "lăm", then "hai mươi lăm", then "một trăm hai mươi
                    ' lăm".
                    Case 1
                        If Cs3 <> 0 Then
                            If I < Cs2 Then
                                If Val(Mid$(St, Cs2 - I, 1)) = 0 Then
                                    vStr = Strings2(Cs1) & Space(1) & Strings1(Cs3) & Space(1) & vStr
                                ElseIf Cs3 = 5 Then
                                    vStr = RightString & Space(1) & vStr
                                ElseIf Cs3 = 1 And Val(Mid$(St, Cs2 - I, 1)) = 1 = False Then
                                    vStr = Digit & Space(1) & vStr
                                Else
                                    vStr = Strings1(Cs3) & Space(1) & vStr
                                End If
                            Else
                                vStr = Strings1(Cs3) & Space(1) & vStr
                            End If
                        End If
                    Case Else
                        If Cs3 <> 0 Then
                            ' A tens digit of 1 reads "mười" alone; other nonzero digits are
                            ' followed by "mươi" or "trăm", and zeros add nothing.
                            If Cs3 = 1 And Cs1 = 2 Then
                                vStr = Unit & Space(1) & vStr
                            Else
                                vStr = Strings1(Cs3) & Space(1) & Strings2(Cs1) & Space(1) & vStr
                            End If
                        End If
                End Select
                Cs1 = Cs1 + 1 : I = I + 1
                vStr = Trim(vStr)
            Loop

            ' Cs counts finished groups and picks the scale word. Groups 0 to 3 use "", "nghìn",
            ' "triệu" and "tỷ" directly, and later groups wrap around through Cs Mod 4 + 1.
            If Cs > 3 Then
                Cslast = Cs Mod 4 + 1
            Else
                Cslast = Cs
            End If
            Strkq = Trim(Strkq)

            If Len(Trim(vStr)) > 0 Then
                If Cs > 3 And Len(Trim(Strpv)) = 0 Then
                    Strkq = vStr & Space(1) & Strings0(Cslast) & Space(1) & Strings0(3) & Space(1) & Strkq
                Else
                    Strkq = vStr & Space(1) & Strings0(Cslast) & Space(1) & Strkq
                End If
            End If
            Cs = Cs + 1
            Strpv = vStr
        Loop
C0:
        Strkq = Trim(Strkq)
        ' Capitalises only the first letter of the finished phrase.
        Mid$(Strkq, 1, 1) = UCase$(Mid$(Strkq, 1, 1))
        NumToString1 = Strkq
        Exit Function
NumToString1_Error:
        ' Any runtime error is cleared and the function returns its default value, Nothing,
        ' instead of raising.
        If Err.Number > 0 Then
            Err.Clear()
        Else
        End If
        Exit Function

    End Function
End Class
