Friend Class frmExcelSheets

#Region "Properties/Fields"
    ''' <summary>
    ''' Sheets are keyed by name, and Add throws on a duplicate name, so the constructor fails if
    ''' two sheets share one.
    ''' </summary>
    Private mSheets As New Dictionary(Of String, XLSheetInfo)
#End Region


#Region "SheetSelectedEvent"
    ''' <summary>
    ''' Raised only from the OK path (button or double-click); Cancel and closing the window raise
    ''' only DialogClosed.
    ''' </summary>
    Public Event SheetSelected(Sheet As XLSheetInfo)
#End Region

#Region "DialogClosedEvent"
    ''' <summary>
    ''' Raised on every close, including right after SheetSelected, because OK raises SheetSelected
    ''' and then closes.
    ''' </summary>
    Public Event DialogClosed()
#End Region

    Private Sub Me_Closed() Handles Me.Closed
        RaiseEvent DialogClosed()
    End Sub

#Region "New"
    Public Sub New(Sheets As List(Of XLSheetInfo))

        ' This call is required by the designer.
        InitializeComponent()

        For Each Sh In Sheets
            mSheets.Add(Sh.XLSheet.Name, Sh)
        Next
    End Sub

    ''' <summary>
    ''' For frmXLSheets, which lists the sheets by name itself.
    ''' </summary>
    Protected Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub
#End Region

#Region "btnCancel_Click"
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

#Region "btnOK_Click"
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The list's text is the selected sheet name, which matches a dictionary key because the
        ' list is filled from those keys.
        OnSheetSelected()
        Me.Close()
    End Sub

    Protected Overridable Sub OnSheetSelected()
        RaiseEvent SheetSelected(mSheets.Item(lstXLSheets.Text))
    End Sub
#End Region

#Region "lstXLSheets_DoubleClick"
    Private Sub lstXLSheets_DoubleClick(sender As Object, e As EventArgs) Handles lstXLSheets.DoubleClick
        ' A double-click goes through the OK path, so it selects the sheet and closes the form.
        btnOK_Click(Me, Nothing)
    End Sub
#End Region

#Region "frmXLSheets_Load"
    Private Sub frmXLSheets_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Load the sheets into our listbox
        For Each XLSheetInfo In mSheets
            Me.lstXLSheets.Items.Add(XLSheetInfo.Value.XLSheet.Name)
        Next

        ' Preselecting the first entry gives OK a selection at once; this needs at least one
        ' sheet, since index 0 must exist.
        Me.lstXLSheets.SelectedIndex = 0

    End Sub

#End Region

End Class
