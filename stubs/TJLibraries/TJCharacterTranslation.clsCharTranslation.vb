' Stand-in for the maker's library TJCharacterTranslation (clsCharTranslation), written from its
' callers (modAppPublic.GetCharTrans and the code that calls it). Not the maker's code.
'
' An HP-UX host (Oracle) keeps text in HP Roman-8: its bytes reach Windows unchanged, so an accented
' letter read from the database arrives as the Windows character with that byte's code (e.g. "é",
' Roman-8 &HC5, arrives as "Å"). CharTranslate(..., False) turns such text into Windows text and
' CharTranslate(..., True) turns Windows text back into Roman-8 form before it is saved or compared
' in SQL. A Windows host (SQL Server) stores Windows text, so that mode leaves text unchanged.
' Characters that Roman-8 does not hold are left as they are.

Namespace TJCharacterTranslation

    Public Class clsCharTranslation

        Public Enum CharTranslationModes
            ctmOracle
            ctmSQLServer
        End Enum

        ' HP Roman-8, bytes &HA0 to &HFE, as Unicode code points.
        Private Shared ReadOnly Roman8Upper As Integer() = {
            &HA0, &HC0, &HC2, &HC8, &HCA, &HCB, &HCE, &HCF, &HB4, &H2CB, &H2C6, &HA8, &H2DC, &HD9, &HDB, &H20A4,
            &HAF, &HDD, &HFD, &HB0, &HC7, &HE7, &HD1, &HF1, &HA1, &HBF, &HA4, &HA3, &HA5, &HA7, &H192, &HA2,
            &HE2, &HEA, &HF4, &HFB, &HE1, &HE9, &HF3, &HFA, &HE0, &HE8, &HF2, &HF9, &HE4, &HEB, &HF6, &HFC,
            &HC5, &HEE, &HD8, &HC6, &HE5, &HED, &HF8, &HE6, &HC4, &HEC, &HD6, &HDC, &HC9, &HEF, &HDF, &HD4,
            &HC1, &HC3, &HE3, &HD0, &HF0, &HCD, &HCC, &HD3, &HD2, &HD5, &HF5, &H160, &H161, &HDA, &H178, &HFF,
            &HDE, &HFE, &HB7, &HB5, &HB6, &HBE, &H2014, &HBC, &HBD, &HAA, &HBA, &HAB, &H25A0, &HBB, &HB1}

        Private Shared ReadOnly ToWindows As Dictionary(Of Char, Char) = BuildMap(False)
        Private Shared ReadOnly ToRoman8 As Dictionary(Of Char, Char) = BuildMap(True)

        Private mMode As CharTranslationModes = CharTranslationModes.ctmOracle

        Private Shared Function BuildMap(ByVal Saving As Boolean) As Dictionary(Of Char, Char)
            Dim map As New Dictionary(Of Char, Char)
            For i As Integer = 0 To Roman8Upper.Length - 1
                Dim stored As Char = ChrW(&HA0 + i)
                Dim windows As Char = ChrW(Roman8Upper(i))
                If Saving Then map(windows) = stored Else map(stored) = windows
            Next
            Return map
        End Function

        Public Sub SetTranslationMode(ByVal Mode As CharTranslationModes)
            mMode = Mode
        End Sub

        ''' <summary>
        ''' Returns Data as text, translated to the database's form when SavingToDB is True and to
        ''' Windows text when it is False. Nothing and DBNull give "".
        ''' </summary>
        Public Function CharTranslate(ByVal Data As Object, Optional ByVal SavingToDB As Boolean = False) As String
            If Data Is Nothing OrElse IsDBNull(Data) Then Return ""
            Dim strData As String = Data.ToString()
            If mMode = CharTranslationModes.ctmSQLServer Then Return strData

            Dim map As Dictionary(Of Char, Char) = If(SavingToDB, ToRoman8, ToWindows)
            Dim chars As Char() = strData.ToCharArray()
            Dim c As Char
            For i As Integer = 0 To chars.Length - 1
                If map.TryGetValue(chars(i), c) Then chars(i) = c
            Next
            Return New String(chars)
        End Function

    End Class

End Namespace
