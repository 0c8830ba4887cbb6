''' <summary>
''' Converts between stored colon-separated name and address strings and their display forms.
''' DecodedNameAddress strips trailing colons, can add a P.O. box line after the first field and a
''' postcode at the end, and splits the result on Separator into up to seven CRLF-joined lines. It
''' can also append a country name. EncodedNameAddress turns CRLF line breaks back into colons.
''' SplitNameAddress and SplitNameAddress2 spread the fields into five or seven output strings, and
''' the other functions format spacing, account numbers and asset ledger codes.
''' </summary>
Module modStringManipulation

    ''' <summary>
    ''' The NameAddressLine parameters are ByVal, so values assigned to them stay local; callers get
    ''' only the returned text.
    ''' </summary>
    Function DecodedNameAddress( _
                    ByVal NameAddress As String, _
                    ByRef FMACompany As String, _
                    Optional ByVal POBox As Object = Nothing, _
                    Optional ByVal PostCode As Object = Nothing, _
                    Optional ByVal NameAddressLine1 As String = "", _
                    Optional ByVal NameAddressLine2 As String = "", _
                    Optional ByVal NameAddressLine3 As String = "", _
                    Optional ByVal NameAddressLine4 As String = "", _
                    Optional ByVal NameAddressLine5 As String = "", _
                    Optional ByVal NameAddressLine6 As String = "", _
                    Optional ByVal NameAddressLine7 As String = "", _
                    Optional ByVal Separator As String = ":", _
                    Optional ByVal Country As String = Nothing) As String

        'T70_NA is in the format
        'undelimited name:address3:address2:address1:address4 -- separated and terminated by ':'
        'cut off at a max of 228 chars

        Dim sReturn As String
        Dim iLineCount, i As Integer
        Dim lLine As Int32
        Dim iSeplen As Integer
        Dim sInput As String

        lLine = 1
        iLineCount = 1
        i = Len(NameAddress)
        iSeplen = Len(Separator)

        If IsDBNull(POBox) Then
            POBox = Nothing
        End If

        ' A postcode already contained anywhere in NameAddress is dropped, so it is not shown
        ' twice.
        If IsDBNull(PostCode) Then
            PostCode = Nothing
        ElseIf InStr(1, NameAddress, PostCode) > 0 Then
            PostCode = Nothing
        End If

        ' Walks back from the end over ':' characters only, whatever Separator is. An empty input
        ' leaves i at 0 and sInput empty.
        While i <> 0
            If Mid(NameAddress, i, 1) = ":" Then
                i = i - 1
            Else
                Exit While
            End If
        End While

        'get rid of trailing ':' characters
        sInput = Left(NameAddress, i)
        If Not POBox Is Nothing Then
            ' A blank box or "000000" adds nothing. Otherwise the box goes after the first
            ' separator: "Smith:High St" with box 12 gives "Smith:P.O. BOX 12:High St". With no
            ' separator at all, the box comes first: "P.O. BOX 12:Smith".
            If Len(Trim(CStr(POBox))) <> 0 And POBox <> "000000" Then
                Dim iSepPos As Integer = InStr(1, sInput, Separator)
                If iSepPos = 0 Then iSepPos = 1 - iSeplen
                sInput = Left(sInput, iSepPos + iSeplen - 1) & "P.O. BOX " & Format$(POBox, "######") & Separator & Mid(sInput, iSepPos + iSeplen)
            End If
        End If

        If Not PostCode Is Nothing Then
            If Len(Trim(CStr(PostCode))) <> 0 Then
                sInput = sInput & Separator & PostCode
            End If
        End If

        sReturn = ""
        ' lLine marks the start of the current field, and InStr finds the next separator. Only the
        ' first seven fields reach sReturn, but the loop still walks past any later ones.
        Do While InStr(lLine, sInput, Separator) <> 0
            Select Case iLineCount
                Case 1
                    NameAddressLine1 = Mid$(sInput, lLine, InStr(lLine, sInput, Separator) - lLine)
                    sReturn = NameAddressLine1
                Case 2
                    NameAddressLine2 = Mid$(sInput, lLine, InStr(lLine, sInput, Separator) - lLine)
                    sReturn = sReturn & vbCrLf & NameAddressLine2
                Case 3
                    NameAddressLine3 = Mid$(sInput, lLine, InStr(lLine, sInput, Separator) - lLine)
                    sReturn = sReturn & vbCrLf & NameAddressLine3
                Case 4
                    NameAddressLine4 = Mid$(sInput, lLine, InStr(lLine, sInput, Separator) - lLine)
                    sReturn = sReturn & vbCrLf & NameAddressLine4
                Case 5
                    NameAddressLine5 = Mid$(sInput, lLine, InStr(lLine, sInput, Separator) - lLine)
                    sReturn = sReturn & vbCrLf & NameAddressLine5
                Case 6
                    NameAddressLine6 = Mid$(sInput, lLine, InStr(lLine, sInput, Separator) - lLine)
                    sReturn = sReturn & vbCrLf & NameAddressLine6
                Case 7
                    NameAddressLine7 = Mid$(sInput, lLine, InStr(lLine, sInput, Separator) - lLine)
                    sReturn = sReturn & vbCrLf & NameAddressLine7
            End Select
            ' Advancing by the separator's length lets a multi-character Separator work.
            lLine = InStr(lLine, sInput, Separator) + iSeplen
            iLineCount = iLineCount + 1
        Loop
        ' Adds the text after the last separator when it falls within the first seven lines. For
        ' example, "A:B:C" returns A, B and C on three lines.
        Select Case iLineCount
            Case 1
                NameAddressLine1 = Mid$(sInput, lLine)
                sReturn = NameAddressLine1
            Case 2
                NameAddressLine2 = Mid$(sInput, lLine)
                sReturn = sReturn & vbCrLf & NameAddressLine2
            Case 3
                NameAddressLine3 = Mid$(sInput, lLine)
                sReturn = sReturn & vbCrLf & NameAddressLine3
            Case 4
                NameAddressLine4 = Mid$(sInput, lLine)
                sReturn = sReturn & vbCrLf & NameAddressLine4
            Case 5
                NameAddressLine5 = Mid$(sInput, lLine)
                sReturn = sReturn & vbCrLf & NameAddressLine5
            Case 6
                NameAddressLine6 = Mid$(sInput, lLine)
                sReturn = sReturn & vbCrLf & NameAddressLine6
            Case 7
                NameAddressLine7 = Mid$(sInput, lLine)
                sReturn = sReturn & vbCrLf & NameAddressLine7
        End Select
        'append the country name when it differs from the FMA company's country
        If Not Country Is Nothing Then
            ' Equals is case-sensitive, so a country code differing only in case still gets a
            ' country name appended.
            If Not Country.Equals(GetFMACompanyCountryCode(FMACompany)) Then
                sReturn = sReturn & vbCrLf & GetCountryName(Country, FMACompany)
            End If
        End If
        DecodedNameAddress = sReturn
    End Function

    Function EncodedNameAddress(ByVal NameAddress As String) As String
        Dim lPos As Int64
        lPos = Len(NameAddress)
        Do Until lPos <= 1
            If Mid$(NameAddress, lPos - 1, 2) <> vbCrLf Then
                Exit Do
            End If
            lPos = lPos - 2
        Loop
        ' Each CRLF becomes one colon, so "A" CRLF "B" encodes as "A:B".
        EncodedNameAddress = Replace(Left$(NameAddress, lPos), vbCrLf, ":")
    End Function

    Public Sub SplitNameAddress( _
                    ByVal NameAddress As String, _
                    ByRef NameAddressLine1 As String, _
                    ByRef NameAddressLine2 As String, _
                    ByRef NameAddressLine3 As String, _
                    ByRef NameAddressLine4 As String, _
                    ByRef NameAddressLine5 As String)
        Dim [type](5) As String
        Dim line As Integer = 1
        For i As Integer = 0 To NameAddress.Length - 1
            If NameAddress(i) = ":" Then
                If line < 5 Then
                    line += 1
                End If
            Else
                [type](line) += NameAddress(i)
            End If
        Next i
        NameAddressLine1 = [type](1)
        NameAddressLine2 = [type](2)
        NameAddressLine3 = [type](3)
        NameAddressLine4 = [type](4)
        NameAddressLine5 = [type](5)
    End Sub

    Public Sub SplitNameAddress2( _
                    ByVal NameAddress As String, _
                    ByRef NameAddressLine1 As String, _
                    ByRef NameAddressLine2 As String, _
                    ByRef NameAddressLine3 As String, _
                    ByRef NameAddressLine4 As String, _
                    ByRef NameAddressLine5 As String, _
                    ByRef NameAddressLine6 As String, _
                    ByRef NameAddressLine7 As String)

        Dim [type](7) As String
        Dim line As Integer = 1

        For i As Integer = 0 To NameAddress.Length - 1
            If NameAddress(i) = ":" Then
                'any lines beyond the seventh are joined to the seventh
                If line < 7 Then
                    line += 1
                End If
            Else
                [type](line) += NameAddress(i)
            End If
        Next i

        NameAddressLine1 = [type](1)
        NameAddressLine2 = [type](2)
        NameAddressLine3 = [type](3)
        NameAddressLine4 = [type](4)
        NameAddressLine5 = [type](5)
        NameAddressLine6 = [type](6)
        NameAddressLine7 = [type](7)
       
    End Sub

    Public Function ReduceSpaces(ByVal String1 As String) As String
        'Reduces multiple contiguous spaces to 1

        Do While InStr(String1, "  ") <> 0
            String1 = Replace(String1, "  ", " ")
        Loop

        ReduceSpaces = String1
    End Function

    Public Function DecodeAccountNumber(ByVal value As String) As String
        DecodeAccountNumber = ""
        ' Only a seven-character value is formatted, so "1234567" gives "1.234567"; any other
        ' length, including an empty or Nothing value, returns "".
        If Len(value) = 7 Then
            DecodeAccountNumber = Left$(value, 1) & "." & Right$(value, 6)
        End If
    End Function

    Public Function DecodeAssetLedger(ByVal value As String) As String
        DecodeAssetLedger = ""
        ' Splits after the third character, so "ABC12" gives "ABC.12"; values of three characters
        ' or fewer return "".
        If Len(value) > 3 Then
            DecodeAssetLedger = Left$(value, 3) & "." & Right$(value, Len(value) - 3)
        End If
    End Function

End Module
