Imports C1.Win.C1FlexGrid

Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

    Enum DataTypes
        flexDTCurrency = 6
        flexDTDate = 7
        flexDTDecimal = 14
        flexDTEmpty = 0
        flexDTString = 8
    End Enum

    ''' <summary>
    ''' Builds a SQL fragment chosen by Index, with columns qualified as FMATable(Table).Field. Any
    ''' Index outside 1 to 8 returns an empty string. Only cases 1, 7 and 8 differ between SQL
    ''' Server and Oracle.
    ''' </summary>
    Public Function FMAExpression(ByVal Index As Integer,
                         Optional ByVal Table As String = "",
                         Optional ByVal Field As String = "",
                         Optional ByVal Field2 As String = "") As String

        Dim strPlatform As String

        strPlatform = ""

        ' Age in whole days from the field's date to today. SQL Server replaces a null date with a
        ' fixed early date, so nulls yield a large count. The Oracle form truncates both sides to
        ' the day through a TO_CHAR/TO_DATE round trip, and a null field stays null.
        If Index = 1 Then
            If DBIsSQLServer() Then
                'SQL Server
                strPlatform = "DATEDIFF(D,ISNULL(" & FMATable(Table) & "." & Field & ",'19010101'),GETDATE())"
            Else
                'Oracle
                strPlatform = "TO_DATE(TO_CHAR(SYSDATE, 'YYYYMMDD'), 'YYYYMMDD') - TO_DATE(TO_CHAR(" & FMATable(Table) & "." & Field & ", 'YYYYMMDD'), 'YYYYMMDD')"
            End If

        ElseIf Index = 2 Then
            ' Positive part of the value. For example 12 yields 12, while -5 or 0 yields 0.
            strPlatform = "CASE SIGN(" & FMATable(Table) & "." & Field & ") WHEN 0 THEN 0 WHEN -1 THEN 0 WHEN 1 THEN abs(" & FMATable(Table) & "." & Field & ") END"

        ElseIf Index = 3 Then
            ' Mirror of case 2, giving the magnitude of negatives only. For example -5 yields 5,
            ' while 12 or 0 yields 0.
            strPlatform = "CASE SIGN(" & FMATable(Table) & "." & Field & ") WHEN 0 THEN 0 WHEN -1 THEN abs(" & FMATable(Table) & "." & Field & ") WHEN 1 THEN 0 END"

        ElseIf Index = 4 Then
            ' Joins Field and Field2 with a space using the || operator. The same text is produced
            ' for both platforms.
            strPlatform = "(" & FMATable(Table) & "." & Field & "||' '||" & FMATable(Table) & "." & Field2 & ")"

        ElseIf Index = 5 Then
            ' Same as case 4, but the separator is '@'.
            strPlatform = "(" & FMATable(Table) & "." & Field & "||'@'||" & FMATable(Table) & "." & Field2 & ")"

        ElseIf Index = 6 Then
            ' Passes Field through untouched; Table and Field2 are ignored.
            strPlatform = Field

        ElseIf Index = 7 Then
            ' Turns a zero value into NULL and leaves every other value unchanged.
            If DBIsSQLServer() Then
                'SQL Server

                strPlatform = "CASE " & FMATable(Table) & "." & Field & " WHEN 0 THEN NULL ELSE " & FMATable(Table) & "." & Field & " END"
            Else
                'Oracle
                strPlatform = "DECODE(" & FMATable(Table) & "." & Field & ", 0, NULL, " & FMATable(Table) & "." & Field & ")"
            End If

        ElseIf Index = 8 Then
            ' Falls back to T90_HOME_CURRENCY when CURRENCY_CODE is blank. On SQL Server only an
            ' empty string counts as blank. On Oracle NVL maps null to '00', so both a null and a
            ' literal '00' code select the home currency.
            If DBIsSQLServer() Then
                'SQL Server
                strPlatform = "CASE CURRENCY_CODE WHEN '' THEN T90_HOME_CURRENCY ELSE " & FMATable(Table) & "." & Field & " END"
            Else
                'Oracle
                strPlatform = "DECODE(NVL(CURRENCY_CODE,'00'),'00',T90_HOME_CURRENCY, " & FMATable(Table) & "." & Field & ")"
            End If

        End If

        FMAExpression = strPlatform

    End Function

    ''' <summary>
    ''' Builds a display name from the first non-empty argument, checked in order Table, Field, then
    ''' Field2. The later word fixes depend on which of the three supplied the name.
    ''' </summary>
    Public Function FMAName(Optional ByVal Table As String = "",
                            Optional ByVal Field As String = "",
                            Optional ByVal Field2 As String = "") As String

        Dim strName As String

        strName = ""

        If Len(Table) > 0 Then
            strName = Trim(Table)
        ElseIf Len(Field) > 0 Then
            strName = Trim(Field)
        Else
            strName = Trim(Field2)
        End If

        strName = Replace(strName, "Company Number", "_", CInt("Company Number"), CInt(" "))

        ' Names of two characters or fewer keep their original case. Longer names are lowered,
        ' then the first letter and each letter after a space are raised.
        If Len(strName) > 2 Then
            strName = UCase(Mid(strName, 1, 1)) & LCase(Mid(strName, 2, Len(strName) - 1))

            For i = 1 To Len(strName)
                If Mid(strName, i, 1) = " " Then
                    Mid$(strName, i + 1, 1) = UCase(Mid(strName, i + 1, 1))
                    ' Also raises the letter before an early space when no Field was given, so a
                    ' short leading code stays upper case. For example "GL CODE" from Table
                    ' becomes "Gl code", then "Gl Code", then "GL Code".
                    If i < 4 And Len(Field) = 0 Then
                        Mid$(strName, i - 1, 1) = UCase(Mid(strName, i - 1, 1))
                    End If
                End If
            Next i
        End If

        If Len(Table) > 0 Then
            strName = Replace(strName, "Company Number", " Period", CInt("Company Number"), CInt(" (Period)"))
            strName = Replace(strName, "Company Number", " Year", CInt("Company Number"), CInt(" (Year)"))
            strName = Replace(strName, "Company Number", " Blns", CInt("Company Number"), CInt(" Balances"))
            strName = Replace(strName, "Company Number", " Blnce", CInt("Company Number"), CInt(" Balance"))
            strName = Replace(strName, "Company Number", "A Code", CInt("Company Number"), CInt("A-Code"))
            strName = Replace(strName, "Company Number", " Ly", CInt("Company Number"), CInt(" LY"))
            strName = Replace(strName, "Company Number", " Ty", CInt("Company Number"), CInt(" TY"))
        ElseIf Len(Field) > 0 Then
            strName = Replace(strName, "Company Number", "Ytd", CInt("Company Number"), CInt("YTD"))
            strName = Replace(strName, "Company Number", "Yyyy", CInt("Company Number"), CInt("YYYY"))
            strName = Replace(strName, "Company Number", "Ypp", CInt("Company Number"), CInt("YPP"))
            strName = Replace(strName, "Company Number", "A Code", CInt("Company Number"), CInt("A-Code"))
            strName = Replace(strName, "Company Number", " Ly", CInt("Company Number"), CInt(" LY"))
            strName = Replace(strName, "Company Number", " Ty", CInt("Company Number"), CInt(" TY"))
            strName = Replace(strName, "Company Number", " TYp", CInt("Company Number"), CInt(" Typ"))
        Else
            strName = Replace(strName, "Company Number", " Number", CInt("Company Number"), CInt(""))
            strName = Replace(strName, "Company Number", "A Code", CInt("Company Number"), CInt("A-Code"))
            strName = Replace(strName, "Company Number", "Ytd", CInt("Company Number"), CInt("YTD"))
            strName = Replace(strName, "Company Number", "Yyyy", CInt("Company Number"), CInt(""))
            strName = Replace(strName, "Company Number", "Yypp", CInt("Company Number"), CInt(""))
        End If
        ' Final Trim, applied after all the word fixes.
        FMAName = Trim(strName)

    End Function

    ''' <summary>
    ''' Number format for home-currency amounts, with parenthesised negatives in the same style as
    ''' DefaultCurrencyFormat.
    ''' </summary>
    Public ReadOnly Property HomeCurrencyFormat As String
        Get
            Dim strPlatform As String

            ' With any company filter set, the company-specific decimal places are skipped and the
            ' fixed default is used.
            If Len(Trim(gstrCompanyFilter)) > 0 Then
                strPlatform = DefaultCurrencyFormat
                GoTo End_Property
            End If

            ' Queries the database only on first use or after FMACompany changes. The company text
            ' goes into a SQL literal, so single quotes are doubled first. CNullInt turns an empty
            ' result into a count that is then used as the decimal places.
            If Len(mstrFMACompanyForDecPlaces) = 0 Or mstrFMACompanyForDecPlaces <> FMACompany Then
                miFMAHomeCurrencyDecPlaces = CNullInt(GetField(SQLSpecificDB("SELECT SUBSTR(PAR_DATA,54,1) FROM EUROBS.ESPPAR WHERE SUBSTR(PAR_DBKEY,5,2) = '90' AND SUBSTR(PAR_DBKEY,2,3) != '000' AND SUBSTR(PAR_DBKEY,2,3) = '" & Replace(FMACompany, "'", "''") & "'"), False))
                mstrFMACompanyForDecPlaces = FMACompany
            End If

            ' Zero places gives "#,##0;(#,##0)". For example 2 places gives "#,##0.00;(#,##0.00)",
            ' so -1234.5 displays as (1,234.50).
            If miFMAHomeCurrencyDecPlaces = 0 Then
                strPlatform = "#,##0"
            Else
                strPlatform = "#,##0." & New String("0"c, miFMAHomeCurrencyDecPlaces)
            End If
            strPlatform = strPlatform & ";(" & strPlatform & ")"

End_Property:
            HomeCurrencyFormat = strPlatform
        End Get
    End Property

    ''' <summary>
    ''' Pass-through to the data-set grid's current row. Setting it runs the same change events as a
    ''' user selection.
    ''' </summary>
    Public Property Row As Integer
        Get
            Row = fgDataSets.Row
        End Get
        Set(value As Integer)
            fgDataSets.Row = value
        End Set
    End Property

    ''' <summary>
    ''' Selects the row whose UserData matches and returns True, or returns False if none does.
    ''' </summary>
    Public Function IsUserData(ByVal UserData As Integer) As Boolean

        With fgDataSets
            ' When the current row already matches, the row does not move. RowColChange is
            ' therefore called directly so the data items still reload.
            If .Rows(.Row).UserData = UserData Then
                fgDataSets_RowColChange(Me, Nothing)
                Application.DoEvents()
                IsUserData = True
                Exit Function
            End If
            ' Scans only non-fixed rows. It expands the matched row's node before selecting it and
            ' scrolling it into view, and DoEvents lets the grid update between steps.
            For i = .Rows.Fixed To .Rows.Count - 1
                If .Rows(i).UserData = UserData Then
                    .Rows(i).Node.Expanded = True
                    Application.DoEvents()
                    .Row = i
                    .ShowCell(.Row, 0)
                    Application.DoEvents()
                    IsUserData = True
                    Exit Function
                End If
            Next i
        End With

        IsUserData = False

    End Function

    ''' <summary>
    ''' Two matching modes. With Item empty, a row's UserData must equal the argument exactly. With
    ''' Item given, the first row whose positive UserData appears as a substring of Item wins; for
    ''' example UserData 1295 matches Item "x1295y". Group rows, which have UserData 0, are never
    ''' matched this way.
    ''' </summary>
    Public Function IsValid(ByVal UserData As Integer, Optional ByVal Item As String = "") As Boolean

        With fgDataSets
            For i = .Rows.Fixed To .Rows.Count - 1
                If Item.Length > 0 Then
                    If .Rows(i).UserData > 0 Then
                        If InStr(Item, CStr(.Rows(i).UserData)) > 0 Then
                            .Row = i
                            IsValid = True
                            Exit Function
                        End If
                    End If
                ElseIf .Rows(i).UserData = UserData Then
                    .Row = i
                    IsValid = True
                    Exit Function
                End If
            Next i
        End With

        IsValid = False

    End Function

    ''' <summary>
    ''' Maps Index onto the start of its 13-wide band, then offsets by Period minus one. For example
    ''' Index 1180 with Period 3 gives 1178 + 2 = 1180. An Index outside every band starts at 0, so
    ''' Period 3 gives 2. A Period of 1 or less adds nothing.
    ''' </summary>
    Friend Function GetIndex(ByVal Index As Integer, ByVal Period As Integer) As Integer

        Dim lngIndex As Integer

        lngIndex = 0

        Select Case Index
            Case 1178 To 1190
                lngIndex = 1178
            Case 1295 To 1307
                lngIndex = 1295
            Case 1261 To 1273
                lngIndex = 1261
            Case 1471 To 1483
                lngIndex = 1471
            Case 1361 To 1373
                lngIndex = 1361
            Case 1484 To 1496
                lngIndex = 1484
        End Select

        If Period > 1 Then lngIndex = lngIndex + (Period - 1)
        GetIndex = lngIndex

    End Function

    ''' <summary>
    ''' Appends a row to the data-set grid. UserData 0 makes it a tree node (group row) shaded light
    ''' green. Any other value is a selectable data set whose id is kept in UserData.
    ''' </summary>
    Private Sub AddItem(ByVal Item As String, ByVal UserData As Integer)

        Dim cs As C1.Win.C1FlexGrid.CellStyle

        With fgDataSets
            .AddItem(Item)
            .Rows(.Rows.Count - 1).UserData = UserData
            .Rows(.Rows.Count - 1).IsNode = UserData = 0
            If .Rows(.Rows.Count - 1).IsNode Then
                cs = .Styles.Add("altFrozen")
                cs.BackColor = Color.FromArgb(213, 255, 200)
                For i = 0 To .Cols.Count - 1
                    .SetCellStyle(.Rows.Count - 1, i, cs)
                Next i
            End If
        End With

    End Sub

    ''' <summary>
    ''' Collapses every node except the given row. The default -1 matches no row, so all nodes
    ''' close.
    ''' </summary>
    Private Sub CloseUp(Optional ByVal Row As Integer = -1)

        With fgDataSets
            For i = .Rows.Fixed To .Rows.Count - 1
                If i <> Row AndAlso .Rows(i).IsNode Then .Rows(i).Node.Expanded = False
            Next i
        End With

    End Sub

    ''' <summary>
    ''' Layout chain: the control's resize fills it with the split container. That container's
    ''' resize refits both panels, and each panel's resize places its grid between one-pixel edge
    ''' lines.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        SplitContainer.SetBounds(0, 0, DisplayRectangle.Width, DisplayRectangle.Height)

    End Sub

    Private Sub SplitContainer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer.Resize

        ' Reuses the splitter logic so both panels track size changes, not only splitter drags.
        SplitContainer_SplitterMoved(Me, Nothing)

    End Sub

    Private Sub SplitContainer_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer.SplitterMoved

        With SplitContainer.Panel1
            pnlDataSets.SetBounds(0, 0, .DisplayRectangle.Width, .DisplayRectangle.Height)
        End With

        With SplitContainer.Panel2
            pnlDataItems.SetBounds(0, 0, .Width, .Height)
        End With

    End Sub

    Private Sub pnlDataSets_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDataSets.Resize

        With pnlDataSets
            tjlnGridLineRight.SetBounds(.DisplayRectangle.Width - 1, 0, tjlnGridLineRight.Width, .DisplayRectangle.Height)
            ' Grid sits one pixel in from each side, leaving room for the right edge line.
            fgDataSets.SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With

    End Sub

    Private Sub pnlDataItems_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDataItems.Resize

        With pnlDataItems
            tjlnGridLineLeft.SetBounds(0, 0, tjlnGridLineLeft.Width, .DisplayRectangle.Height)
            ' Same one-pixel inset as the data-set panel, with the line on the left.
            fgDataItems.SetBounds(1, 0, .DisplayRectangle.Width - 2, .DisplayRectangle.Height)
        End With

    End Sub

    Private Sub fgDataSets_BeforeCollapse(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgDataSets.BeforeCollapse

        ' Moves selection to the node being collapsed. This passes through BeforeRowColChange and
        ' RowColChange like any other selection.
        fgDataSets.Row = e.Row

    End Sub

    Private Sub fgDataSets_BeforeRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs) Handles fgDataSets.BeforeRowColChange

        If Not mParent Is Nothing Then
            ' If the owner refuses the profile change, the selection stays put and the data items
            ' shown do not change.
            If Not mParent.ChangeProfile Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub fgDataSets_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgDataSets.DoubleClick

        With fgDataSets

            ' Group rows toggle open and closed, except when the owner is in balances mode.
            ' Data-set rows advance as if the owner's Next button were pressed.
            If .Rows(.Row).UserData = 0 Then
                If Not mParent.ForBalances Then

                    If .Rows(.Row).Node.Expanded Then
                        .Rows(.Row).Node.Expanded = False
                    Else
                        .Rows(.Row).Node.Expanded = True
                    End If

                End If
            Else
                mParent.btnNext_Click(Me, Nothing)

            End If

        End With

    End Sub

    Private Sub fgDataSets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgDataSets.KeyDown

        If e.KeyCode = Keys.Enter Then
            fgDataSets_DoubleClick(Me, Nothing)
            ' Stops the grid's own Enter handling, so the key acts only as a double-click.
            e.SuppressKeyPress = True
            e.Handled = True
        End If

    End Sub

    Private Sub fgDataSets_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgDataSets.RowColChange

        With fgDataSets
            ' Skips loading when the grid has no data rows or when a fixed row is current. The
            ' row's UserData and its column-0 text go to LoadDataItems.
            If .Rows.Count > .Rows.Fixed Then
                If .Row >= .Rows.Fixed Then LoadDataItems(CInt(.Rows(.Row).UserData), CStr(.Rows(.Row).Item(0)))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Menu state is recomputed from the owner each time the menu opens, so it reflects the latest
    ''' profile state.
    ''' </summary>
    Private Sub ContextMenuStrip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PopupMenu.Opening

        'make visible menu item to open worksheet if Balances profile is loaded
        mnuOpenWorksheet.Visible = mParent.ForBalances
        mnuSaveProfile.Enabled = mParent.ProfileChanged
        ' Save As is enabled only once the current profile has a name.
        mnuSaveProfileAs.Enabled = mParent.mProfile.ProfileName.Length > 0

    End Sub

    Private Sub mnuOpenProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpenProfile.Click

        mParent.OpenProfile()

    End Sub

    Private Sub mnuOpenWorksheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpenWorksheet.Click

        mParent.ImportWorksheet()

    End Sub

    Private Sub mnuSaveProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveProfile.Click

        ' False and True select plain save versus save-as in the owner's SaveProfile.
        mParent.SaveProfile(False)

    End Sub

    Private Sub mnuSaveProfileAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveProfileAs.Click

        mParent.SaveProfile(True)

    End Sub

End Class
