' Stand-in helper (not a replaced API): finds TrueType files for PDFsharp, which has no font lookup of
' its own off Windows. Used by the Syncfusion, ActiveReports and ComponentOne stand-ins (linked into
' each). A family that is not installed (Verdana, Arial, Helvetica on Linux) falls back to a face of
' its kind that is: serif (Times...) to Liberation/DejaVu Serif, Courier to a monospaced one, the
' rest to a sans-serif one (Liberation Sans, DejaVu Sans).
Imports PdfSharp.Fonts

Friend NotInheritable Class StandInFontResolver
    Implements IFontResolver

    Private Shared ReadOnly mFiles As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private Shared ReadOnly mFallbacks As String() = {"DejaVuSans", "LiberationSans", "Arial", "Verdana", "FreeSans"}
    Private Shared mInstalled As Boolean

    ''' <summary>Sets this resolver for PDFsharp once, or as the fallback where the application set one already.</summary>
    Friend Shared Sub Install()
        SyncLock mFiles
            If mInstalled Then Exit Sub
            mInstalled = True
            Try
                If GlobalFontSettings.FontResolver Is Nothing Then
                    GlobalFontSettings.FontResolver = New StandInFontResolver
                ElseIf GlobalFontSettings.FallbackFontResolver Is Nothing Then
                    GlobalFontSettings.FallbackFontResolver = New StandInFontResolver
                End If
            Catch ex As InvalidOperationException
                ' fonts were used already with another resolver: keep it
            End Try
        End SyncLock
    End Sub

    ''' <summary>The faces to try first for a family that is not installed: serif, monospaced or sans-serif ones.</summary>
    Private Shared Function Kin(family As String) As String()
        Dim f As String = family.ToLowerInvariant
        If f.Contains("times") OrElse (f.Contains("serif") AndAlso Not f.Contains("sans")) Then Return {"LiberationSerif", "DejaVuSerif"}
        If f.Contains("cour") Then Return {"LiberationMono", "DejaVuSansMono"}
        Return {"LiberationSans"}
    End Function

    Private Shared Sub IndexFonts()
        If mFiles.Count > 0 Then Exit Sub
        Dim dirs As New List(Of String) From {Environment.GetFolderPath(Environment.SpecialFolder.Fonts),
            "/usr/share/fonts", "/usr/local/share/fonts",
            IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts")}
        For Each d As String In dirs
            If d.Length = 0 OrElse Not IO.Directory.Exists(d) Then Continue For
            For Each f As String In IO.Directory.GetFiles(d, "*.*", IO.SearchOption.AllDirectories)
                Dim ext As String = IO.Path.GetExtension(f).ToLowerInvariant
                If ext = ".ttf" OrElse ext = ".otf" Then
                    Dim key As String = IO.Path.GetFileNameWithoutExtension(f).Replace(" ", "")
                    If Not mFiles.ContainsKey(key) Then mFiles.Add(key, f)
                End If
            Next
        Next
    End Sub

    ''' <summary>The file of a family in a style, by the usual Windows and Linux file names.</summary>
    Private Shared Function FindFile(family As String, bold As Boolean, italic As Boolean) As String
        Dim k As String = family.Replace(" ", "")
        Dim names As String()
        If bold AndAlso italic Then
            names = {k & "-BoldItalic", k & "-BoldOblique", k & "bi", k & "z"}
        ElseIf bold Then
            names = {k & "-Bold", k & "bd", k & "b"}
        ElseIf italic Then
            names = {k & "-Italic", k & "-Oblique", k & "i"}
        Else
            names = {k, k & "-Regular", k & "Regular", k & "-Roman"}
        End If
        For Each n As String In names
            If mFiles.ContainsKey(n) Then Return mFiles(n)
        Next
        Return Nothing
    End Function

    Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
        SyncLock mFiles
            IndexFonts()
            For Each fam As String In New String() {familyName}.Concat(Kin(familyName)).Concat(mFallbacks)
                Dim f As String = FindFile(fam, bold, italic)
                If f IsNot Nothing Then Return New FontResolverInfo(f)
                f = FindFile(fam, False, False)
                If f IsNot Nothing Then Return New FontResolverInfo(f, bold, italic)
            Next
            If mFiles.Count > 0 Then Return New FontResolverInfo(mFiles.Values.First, bold, italic)
        End SyncLock
        Return Nothing
    End Function

    Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
        Return IO.File.ReadAllBytes(faceName)
    End Function
End Class
