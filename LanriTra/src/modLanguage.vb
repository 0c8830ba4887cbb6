Imports System.Globalization

''' <summary>
''' Chooses the culture for translated texts and returns those texts from the MasterLanguage
''' resources. SetFMADocumentLanguage reads a company's language code from the T90 view and stores
''' the matching culture in LanguageCulture. LGS uses LanguageCulture only when asked for the
''' document language; otherwise it takes an explicit culture or the current user's company
''' language. So SetFMADocumentLanguage must run for the right company before LGS is called with
''' UseFMADocumentLanguage, or the en-GB default applies.
''' </summary>
Module modLanguage

    ''' <summary>
    ''' Last language code applied, compared on each call so the culture is rebuilt only when the
    ''' code changes.
    ''' </summary>
    Private mstrFMALanguage As String
    ''' <summary>
    ''' Stays en-GB until SetFMADocumentLanguage finds a row for a company.
    ''' </summary>
    Public LanguageCulture As CultureInfo = New System.Globalization.CultureInfo("en-GB", False)

    Public Enum Languages
        langEnglish = 0
        langGerman = 1
        langFrench = 2
        langAmerican = 3
        langDutch = 4

        langDefault = -2
    End Enum

   
    Enum TextSuffixes
        tsNone
        tsColon
        tsEllipsis
        tsSpace
    End Enum

    Public Sub SetFMADocumentLanguage(FMACompany As String)
        Dim oView As DataView
        Dim sFMAlanguage As String
        'Culture
        oView = T90()
        ' Doubling apostrophes keeps a company code such as O'X valid inside the RowFilter
        ' expression.
        oView.RowFilter = String.Format("T90_CO = '{0}'", Replace(FMACompany, "'", "''"))
        ' When no row matches, both the cached code and the culture keep their previous values.
        If oView.Count > 0 Then
            sFMAlanguage = CNullStr(oView.Item(0).Item("T90_LANGUAGE"))
            If Not sFMAlanguage.Equals(mstrFMALanguage) Then
                mstrFMALanguage = sFMAlanguage
                LanguageCulture = LanguageCultureFromFMALanguageCode(mstrFMALanguage)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts a letter or a digit code after trimming, so " D " and "1" both give de-DE. Dutch has
    ''' only the digit "4", and any unknown or blank code falls back to en-GB.
    ''' </summary>
    Public Function LanguageCultureFromFMALanguageCode(ByRef FMALanuageCode As String) As System.Globalization.CultureInfo
        Select Case FMALanuageCode.Trim
            Case "E", "0"
                Return New System.Globalization.CultureInfo("en-GB", False)
            Case "D", "1"
                Return New System.Globalization.CultureInfo("de-DE", False)
            Case "F", "2"
                Return New System.Globalization.CultureInfo("fr-FR", False)
            Case "A", "3"
                Return New System.Globalization.CultureInfo("en-US", False)
            Case "4"
                Return New System.Globalization.CultureInfo("nl-NL", False)
            Case Else
                Return New System.Globalization.CultureInfo("en-GB", False)
        End Select
    End Function

    Public Function LGS(Optional Key As String = "", Optional DefaultString As String = "", Optional Suffix As TextSuffixes = TextSuffixes.tsNone, Optional SubVar1 As String = "", Optional SubVar2 As String = "", Optional LineBreak As Boolean = False, Optional UseFMADocumentLanguage As Boolean = False, Optional ByRef TranslationCulture As CultureInfo = Nothing) As String
        ' Any runtime error jumps to lerr, and the function then returns Nothing instead of text.
        On Error GoTo lerr
        Dim sString As String
        Dim oUseCulture As CultureInfo

        ' An explicit culture wins, then the document culture, then the culture of the current
        ' user's company language.
        If Not TranslationCulture Is Nothing Then
            oUseCulture = TranslationCulture
        ElseIf UseFMADocumentLanguage Then
            oUseCulture = LanguageCulture
        Else
            oUseCulture = LanguageCultureFromFMALanguageCode(gApp.CurrentFMAUser.Company.Language)
        End If
        Key = Key.Trim
        ' A purely numeric key is looked up with an "Id" prefix, so "123" reads resource Id123.
        If IsNumericTJ(Key) Then
            Key = "Id" & Key
        End If
        ' With no key the caller's text is shown; a key with no text (absent or an empty entry)
        ' gives "*MISSING*" and a trace line.
        If Key.Length = 0 Then
            sString = DefaultString
        ElseIf Len(My.Resources.MasterLanguage.ResourceManager.GetObject(Key, oUseCulture)) = 0 Then
            sString = "*MISSING*"
            gTrace.Trace("Translation Missing - " & Key)
        Else
            sString = My.Resources.MasterLanguage.ResourceManager.GetObject(Key, oUseCulture)
        End If

        Select Case Suffix
            Case TextSuffixes.tsEllipsis
                sString = sString & "..."
            Case TextSuffixes.tsColon
                sString = sString & ":"
            Case TextSuffixes.tsSpace
                sString = sString & " "
            Case Else
                sString = sString & ""
        End Select

        'replace string substitution placeholders
        If LineBreak Then
            ' With LineBreak set, only %1 is replaced, by a CRLF, and SubVar1 and SubVar2 are
            ' ignored.
            sString = Replace(sString, "%1", vbCrLf)
        Else
            ' %2 is filled only when SubVar1 is non-empty, so SubVar1 "" with SubVar2 "x" leaves
            ' both placeholders in the text.
            If Len(SubVar1) > 0 Then
                sString = Replace(sString, "%1", SubVar1)
                If Len(SubVar2) > 0 Then
                    sString = Replace(sString, "%2", SubVar2)
                End If
            End If
        End If

        Return sString

lExit:
        Exit Function

lerr:
        Resume lExit

    End Function

End Module
