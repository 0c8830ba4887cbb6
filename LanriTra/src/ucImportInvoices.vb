Public Class ucImportInvoices

    ''' <summary>
    ''' Selects which per-account resource set GetValue reads; only "3000030" has one, so any other
    ''' value makes every key lookup return an empty string.
    ''' </summary>
    Dim mstrAccountNo As String = "3000030"
    ''' <summary>
    ''' Index of the column whose header matches the REFERENCE_1 resource value, or -1 when none
    ''' does; it is set only after an import succeeds.
    ''' </summary>
    Dim mintColReference_1 As Integer

#Region "Load"

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Toolbar Menu Commands"

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        ImportWorksheet()
    End Sub

    Friend Sub ImportWorksheet()

        Dim sFiles As String = ""
        Dim iCount As Integer
        Dim iStep As Integer
        Dim ofdFile As OpenFileDialog = Nothing

        ' iStep records the last stage reached, so the error message shows where a failure
        ' happened.
        Try
            fgData.Focus()

            iStep = 1
            ofdFile = New OpenFileDialog

            iStep = 2
            ofdFile.Title = "Import Invoices"
            ofdFile.InitialDirectory = "C:\Local Data"
            ofdFile.Filter = "Microsoft Excel Workbook (*.xlsx;*.xls;*.xlsm;*.xlsb)|*.xlsx;*.xls;*.xlsm;*.xlsb"
            ofdFile.FileName = ""
            ofdFile.AddExtension = True

            iStep = 4
            ' Cancel exits before the wait cursor is set, so there is no cursor to restore.
            If (ofdFile.ShowDialog(Me.ParentForm) = DialogResult.Cancel) Then Exit Sub

            iStep = 5
            If ofdFile.FileName.Length > 0 Then
                Application.DoEvents()

                Me.Cursor = Cursors.WaitCursor
                iStep = 6

                ' On success the method restores the cursor and returns early; on failure sFiles
                ' holds the message filled in by ImportFromExcel.
                If ImportFromExcel(ofdFile.FileName,, sFiles, iCount) Then
                    Application.DoEvents()
                    fgData.Focus()
                    Me.Cursor = Cursors.Default
                    Application.DoEvents()
                    Exit Sub
                ElseIf sFiles.Length > 0 Then
                    MsgBoxTJ(sFiles, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
                End If
            End If

            iStep = 12
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' Err.Description carries the caught exception's message, with the stage number
            ' appended in brackets.
            MsgBoxTJ(Err.Description & " (" & iStep & ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "", 0L, "", Nothing, CType(-1, MessageBoxDefaultButton))
            Me.Cursor = Cursors.Default
        Finally
            If ofdFile IsNot Nothing Then ofdFile.Dispose()
        End Try

    End Sub

    Friend Function ImportFromExcel(ByVal FileName As String,
            Optional ByVal SheetName As String = "",
            Optional ByRef Msg As String = "",
            Optional ByRef Count As Integer = 0) As Boolean

        'Fill fgData with the data from the sheet
        With fgData
            ' Repainting is suspended while rows and columns are rebuilt and is turned back on
            ' before the grid is shown.
            .Redraw = False
            Try
            ' One fixed row is kept to receive the headers that ResetHeaders copies up from the
            ' first data row.
            .Rows.Count = 1 'Headers only
            .Rows.Fixed = 1 'Keep Headers
            .LoadExcel(FileName)
            Application.DoEvents()
            ' Trimming runs before the header check, so a sheet of only blank rows ends with
            ' Rows.Count equal to Rows.Fixed.
            TrimEmptyRows()
            If .Rows.Count > .Rows.Fixed Then
                ResetHeaders()
            End If

            ' ResetHeaders consumes the first data row, so a sheet with one non-blank row also
            ' ends here with no data rows left.
            If .Rows.Count = .Rows.Fixed Then
                Msg = LGS("LitNoDataFound", "No data found on this spreadsheet.", TextSuffixes.tsNone, "", "", False, False, Nothing)
                Return False
            End If

            ResetRowHeight()

            .Rows.Frozen = 0
            .Row = .Rows.Fixed
            .Col = 0
            .Font = New Font("Segoe UI", 9.75!)
            Application.DoEvents()

            .AutoSizeCols()
            .Redraw = True
            .Visible = True
            .ShowCell(.Row, .Col)

            ' Count leaves out the header row, so a grid of 1 fixed row and 11 rows in total gives
            ' 10.
            Count = .Rows.Count - .Rows.Fixed
            Finally
                .Redraw = True
            End Try
        End With

        Application.DoEvents()

        ' The lookup runs after ResetHeaders because GetColumn compares against the header row 0.
        mintColReference_1 = GetColumn("REFERENCE_1")

        Return True

    End Function

    ''' <summary>
    ''' The first blank header cell cuts off that column and every column to its right; with headers
    ''' A, B, blank, D from column 0, Cols.Count becomes 2. The copied source row is then removed.
    ''' </summary>
    Private Sub ResetHeaders()
        Dim iCol As Integer

        With fgData
            .Cols(0).Width = 24

            For iCol = .Cols.Fixed To .Cols.Count - 1
                If Len(.Rows(.Rows.Fixed)(iCol)) > 0 Then
                    .Rows(.Rows.Fixed - 1)(iCol) = .Rows(.Rows.Fixed)(iCol)
                Else
                    .Cols.Count = iCol
                    Exit For
                End If
            Next iCol

            .RemoveItem(.Rows.Fixed)
        End With

    End Sub

    ''' <summary>
    ''' Scans upward from the last row. RemoveItem with no index drops the last row, which is the
    ''' one just tested. It stops at the first row with content, so blank rows between data rows
    ''' stay.
    ''' </summary>
    Private Sub TrimEmptyRows()
        Dim iRow As Integer,
            iCol As Integer,
            bOK As Boolean

        With fgData
            For iRow = .Rows.Count - 1 To .Rows.Fixed Step -1
                bOK = False
                For iCol = .Cols.Fixed To .Cols.Count - 1
                    If Len(.Rows(iRow)(iCol)) > 0 Then
                        bOK = True
                        Exit For
                    End If
                Next iCol
                If Not bOK Then
                    .RemoveItem()
                Else
                    Exit Sub
                End If
            Next iRow
        End With
    End Sub

    Private Sub ResetRowHeight()

    End Sub

    ''' <summary>
    ''' The match ignores case and surrounding spaces and returns the first matching column.
    ''' </summary>
    Private Function GetColumn(ByVal Key As String) As Integer
        'Find the Index# for the Key column
        Dim sKey As String = GetValue(Key).Trim.ToUpper,
            iCol As Integer

        With fgData
            For iCol = 0 To .Cols.Count - 1
                If sKey = .Rows(0)(iCol).ToString.Trim.ToUpper Then
                    Return iCol
                End If
            Next iCol
        End With

        Return -1 'Not found!
    End Function

    ''' <summary>
    ''' Returns an empty string when the account has no resource set or the key is not in it.
    ''' </summary>
    Private Function GetValue(ByVal Key As String) As String

        Dim rsResource As Object = Nothing

        Select Case mstrAccountNo
            Case "3000030"
                rsResource = My.Resources.Account_3000030.ResourceManager.GetObject(Key, Nothing)

            Case Else
                'No company name associated with the account number
        End Select

        If rsResource IsNot Nothing Then
            Return rsResource.ToString
        Else
            Return ""
        End If

    End Function

#End Region

End Class
