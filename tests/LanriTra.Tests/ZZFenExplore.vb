Imports LanriTra
' TEMPORARY exploration harness (helper jobs 22/48) - to be deleted.
<Collection("gApp")>
Public Class ZZFenExplore
    Private Class LogList
        Public Sub Add(t As String)
            SyncLock Me
                File.AppendAllText("/tmp/fenx/log.txt", t & vbLf)
            End SyncLock
        End Sub
    End Class
    Private Shared Log As New LogList
    Private Shared WithEvents Tmr As Timer
    Public Shared Handler As Func(Of Form, Boolean) = Nothing
    Private Shared Known As New HashSet(Of Form)
    Private Shared Ages As New Dictionary(Of Form, Integer)

    Private Shared Sub Describe(f As Form, Depth As Integer, c As Control)
        For Each x As Control In c.Controls
            If x.Visible AndAlso (TypeOf x Is Button OrElse TypeOf x Is Label OrElse TypeOf x Is TextBox) AndAlso x.Text <> "" Then Log.Add(New String(" "c, Depth) & x.GetType.Name & " " & x.Name & ": " & x.Text.Replace(vbCr, " ").Replace(vbLf, " "))
            Describe(f, Depth + 1, x)
        Next
    End Sub

    Private Shared Sub Tick(s As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible Then Continue For
            If Known.Contains(f) Then
                If f Is Application.OpenForms.OfType(Of frmFMAFennofen)().FirstOrDefault() Then Continue For
                Dim n As Integer = 0
                Ages.TryGetValue(f, n)
                Ages(f) = n + 1
                If n + 1 = 12 Then
                    Log.Add("STILL OPEN " & f.GetType.Name & " -> close")
                    Dim ff = f
                    f.BeginInvoke(New Action(Sub() ff.Close()))
                ElseIf n + 1 = 24 Then
                    Log.Add("STILL OPEN " & f.GetType.Name & " -> dispose")
                    Dim ff = f
                    f.BeginInvoke(New Action(Sub()
                                                 ff.DialogResult = DialogResult.Cancel
                                                 ff.Hide()
                                             End Sub))
                End If
                Continue For
            End If
            Log.Add("DIALOG " & f.GetType.FullName & " '" & f.Text & "'")
            Known.Add(f)
            Describe(f, 2, f)
            If Handler IsNot Nothing AndAlso Handler(f) Then Continue For
            Dim acts = If(Environment.GetEnvironmentVariable("FENXH"), "").Split(";"c).Where(Function(a) a.StartsWith(f.GetType.Name & ":")).ToList()
            If acts.Count > 0 Then
                Dim act = acts(0).Split(":"c)(1)
                Log.Add("  -> " & act)
                Dim ff = f
                f.BeginInvoke(New Action(Sub()
                    Try
                        For Each a In act.Split(","c)
                            If a = "row" Then
                                Dim g = CObj(ff.Controls.Find("fgData", True).First())
                                Log.Add("   grid rows=" & g.Rows.Count)
                                g.Row = g.Rows.Fixed
                            ElseIf a.StartsWith("first=") Then
                                Dim cb = DirectCast(ff.Controls.Find(a.Substring(6), True).First(), LanriTra.ucTJCombo)
                                Log.Add("   combo " & a & " rows=" & cb.GetRowCount)
                                cb.SelectedIndex = 0
                                Log.Add("   -> " & CStr(cb.Text) & " valid=" & CStr(cb.FMAValidated))
                            ElseIf a.StartsWith("txt=") Then
                                Dim kv = a.Substring(4).Split("="c)
                                ff.Controls.Find(kv(0), True).First().Text = kv(1)
                            Else
                                Dim b = Btn(ff, a)
                                Log.Add("   click " & a & " enabled=" & b.Enabled)
                                b.PerformClick()
                            End If
                        Next
                    Catch ex As Exception
                        Log.Add("HANDLER EXC " & ex.ToString())
                    End Try
                End Sub))
                Continue For
            End If
            Log.Add("  -> closing")
            Dim mb = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "No" OrElse b.Text = "OK" OrElse b.Text = "Cancel")
            If mb IsNot Nothing Then
                Dim mbb = mb
                f.BeginInvoke(New Action(Sub() mbb.PerformClick()))
                Continue For
            End If
            f.DialogResult = DialogResult.Cancel
            Try : f.Close() : Catch ex As Exception : Log.Add("close fail " & ex.Message) : End Try
        Next
    End Sub

    Public Shared Function Btn(c As Control, name As String) As Button
        Return CType(c.Controls.Find(name, True).FirstOrDefault(), Button)
    End Function

    <Fact>
    Public Sub Explore()
        Dim host As New PurchaseDocumentTestApp
        modAppPublic.gApp = host
        Dim apps As New FMAClient_Interface
        apps.Initialise(host)
        apps.Communicate(False, "FENNOFEN    C   ")
        Dim window As Form = Application.OpenForms.OfType(Of frmFMAFennofen)().Single()
        Known.Add(window)
        Dim stopIt As Boolean = False
        Dim th As New Threading.Thread(Sub()
                                           While Not stopIt
                                               Threading.Thread.Sleep(400)
                                               Try
                                                   window.BeginInvoke(New Action(Sub() Tick(Nothing, Nothing)))
                                               Catch
                                               End Try
                                           End While
                                       End Sub)
        th.IsBackground = True
        th.Start()
        Dim tabs As TabControl = window.Controls.OfType(Of TabControl)().Single()
        Dim script As String = If(Environment.GetEnvironmentVariable("FENX"), "")
        Dim items = window.MainMenuStrip.Items.Cast(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.Cast(Of ToolStripItem)()).ToList()
        For Each stepx As String In script.Split(";"c)
            If stepx = "" Then Continue For
            Log.Add("== " & stepx)
            Dim parts = stepx.Split(":"c)
            Try
                If parts(0) = "menu" Then
                    items.Single(Function(i) i.Name = parts(1) OrElse i.Text = parts(1)).PerformClick()
                ElseIf parts(0) = "btn" Then
                    Dim b = Btn(tabs.SelectedTab, parts(1))
                    Log.Add("  enabled=" & b.Enabled & " visible=" & b.Visible)
                    b.PerformClick()
                ElseIf parts(0) = "grid" Then
                    Dim g = tabs.SelectedTab.Controls.Find(parts(1), True).First()
                    Dim fg = CObj(g)
                    Log.Add("  rows=" & fg.Rows.Count)
                    For r = 0 To Math.Min(fg.Rows.Count - 1, 5)
                        Dim line = ""
                        For cc = 0 To fg.Cols.Count - 1
                            line &= "|" & If(fg(r, cc) Is Nothing OrElse IsDBNull(fg(r, cc)), "", fg(r, cc).ToString())
                        Next
                        Log.Add("   " & line)
                    Next
                    If parts.Length > 2 Then fg.Row = CInt(parts(2))
                End If
                For k = 1 To 10 : Application.DoEvents() : Threading.Thread.Sleep(50) : Next
            Catch ex As Exception
                Log.Add("EXC " & ex.ToString())
            End Try
            Log.Add("  tabs=" & String.Join(",", tabs.TabPages.Cast(Of TabPage).Select(Function(t) t.Name)))
        Next
        stopIt = True
        window.Close()
    End Sub
End Class
