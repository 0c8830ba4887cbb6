Module modDocFunctions

    ''' <summary>
    ''' Caches which letterhead table the database offers. It starts as unChecked, so the first call
    ''' probes the catalogue and every later call in the process reuses that answer without querying
    ''' again.
    ''' </summary>
    Private mUseMasterLetterheadsTable As modDatabase.DocumentLetterheadsDB = DocumentLetterheadsDB.unChecked
    Public Function GetDocumentLetterheadSQL(ByRef FMACompany As String,
                                          ByRef Purpose As String,
                                          Optional ByRef GraphicType As Int32 = -1,
                                          Optional ByRef VoucherGroup As String = "  ",
                                          Optional ByVal Language As Integer = -1) As String

        Dim strSQL As String = ""
        ' Single quotes are doubled so that purpose and company can sit inside SQL string
        ' literals, e.g. O'Brien becomes O''Brien.
        Dim strSafePurpose As String = Replace(Purpose, "'", "''")
        Dim strSafeCompany As String = Replace(FMACompany, "'", "''")

        If mUseMasterLetterheadsTable = DocumentLetterheadsDB.unChecked Then
            ' On SQL Server the shared EUROBS.FMA_LETTERHEADS table is looked up through
            ' sysobjects, and otherwise through ALL_TABLES with owner EUROBS. A count above zero
            ' selects the shared table; anything else selects the older per-company table.
            If DBIsSQLServer() Then
                'Check to see if the database table exists.
                If modDatabase.CNullInt(modDatabase.GetField("SELECT COUNT(*) FROM dbo.sysobjects WHERE id = object_id(N'[EUROBS].[FMA_LETTERHEADS]')", False)) > 0 Then
                    mUseMasterLetterheadsTable = DocumentLetterheadsDB.UseNewFMALetterheads
                Else
                    mUseMasterLetterheadsTable = DocumentLetterheadsDB.UseIndividualTable
                End If
            Else
                'Check to see if the database table exists.
                If modDatabase.CNullInt(modDatabase.GetField("SELECT COUNT(*) FROM ALL_TABLES WHERE OWNER = 'EUROBS' AND TABLE_NAME = 'FMA_LETTERHEADS'", False)) > 0 Then
                    mUseMasterLetterheadsTable = DocumentLetterheadsDB.UseNewFMALetterheads
                Else
                    mUseMasterLetterheadsTable = DocumentLetterheadsDB.UseIndividualTable
                End If
            End If
        End If

        If mUseMasterLetterheadsTable = DocumentLetterheadsDB.UseNewFMALetterheads Then
            If DBIsSQLServer() Then
                ' Two single-row subqueries, one for graphic type 0 and one for type 1, each rank
                ' a row for the requested purpose above the company's DEFAULT row through ORDER BY
                ' CASE. Example: with INVOICE type 0 plus DEFAULT types 0 and 1, GRA holds
                ' (INVOICE,0) and (DEFAULT,1). A type with no matching rows contributes nothing to
                ' the UNION.
                strSQL = "(SELECT * FROM (SELECT TOP 1 Company, Purpose, GRAPHIC_TYPE FROM EUROBS.FMA_LETTERHEADS" &
                                        " WHERE PURPOSE IN ('" & strSafePurpose & "','DEFAULT')" &
                                        " AND COMPANY = '" & strSafeCompany & "'" &
                                        " AND GRAPHIC_TYPE = 0" &
                                        " ORDER BY CASE PURPOSE" &
                                        " WHEN '" & strSafePurpose & "' THEN 0" &
                                        " WHEN 'DEFAULT' THEN 1" &
                                        " ELSE NULL" &
                                        " END ASC)" &
                                        " HDR UNION SELECT * FROM (SELECT TOP 1 Company, Purpose, GRAPHIC_TYPE FROM EUROBS.FMA_LETTERHEADS" &
                                        " WHERE PURPOSE IN ('" & strSafePurpose & "','DEFAULT')" &
                                        " AND COMPANY = '" & strSafeCompany & "'" &
                                        " AND GRAPHIC_TYPE = 1" &
                                        " ORDER BY CASE PURPOSE" &
                                        " WHEN '" & strSafePurpose & "' THEN 0" &
                                        " WHEN 'DEFAULT' THEN 1" &
                                        " ELSE NULL" &
                                        " END ASC)" &
                                        " FTR) GRA"
            Else
                ' This makes the same selection as the SQL Server branch, but ROWNUM < 2 is
                ' applied outside the ordered subquery so that the top-ranked row is kept after
                ' sorting.
                strSQL = "(SELECT * FROM (SELECT Company, Purpose, GRAPHIC_TYPE FROM EUROBS.FMA_LETTERHEADS" &
                                        " WHERE PURPOSE IN ('" & strSafePurpose & "','DEFAULT')" &
                                        " AND COMPANY = '" & strSafeCompany & "'" &
                                        " AND GRAPHIC_TYPE = 0" &
                                        " ORDER BY CASE PURPOSE" &
                                        " WHEN '" & strSafePurpose & "' THEN 0" &
                                        " WHEN 'DEFAULT' THEN 1" &
                                        " ELSE NULL" &
                                        " END ASC)" &
                                        " WHERE ROWNUM < 2 UNION SELECT * FROM (SELECT Company, Purpose, GRAPHIC_TYPE FROM EUROBS.FMA_LETTERHEADS" &
                                        " WHERE PURPOSE IN ('" & strSafePurpose & "','DEFAULT')" &
                                        " AND COMPANY = '" & strSafeCompany & "'" &
                                        " AND GRAPHIC_TYPE = 1" &
                                        " ORDER BY CASE PURPOSE" &
                                        " WHEN '" & strSafePurpose & "' THEN 0" &
                                        " WHEN 'DEFAULT' THEN 1" &
                                        " ELSE NULL" &
                                        " END ASC)" &
                                        " WHERE ROWNUM < 2) GRA"
            End If

            ' GRA carries only the key columns. Joining back on company, purpose and graphic type
            ' brings in the full letterhead row, including GRAPHIC.
            strSQL &= " LEFT JOIN EUROBS.FMA_LETTERHEADS LH ON GRA.COMPANY = LH.COMPANY" &
                                              " AND GRA.PURPOSE = LH.PURPOSE" &
                                              " AND GRA.GRAPHIC_TYPE = LH.GRAPHIC_TYPE"

            Select Case Purpose
                Case "DBTRSTMT", "RMDRLTTR"
                    ' Only these two purposes get a SELECT list, with GRAPHIC_TYPE aliased HEADER,
                    ' the column name the older table filters on. For any other purpose the
                    ' returned text is the bare derived table and join with no SELECT.
                    strSQL = "SELECT LH.COMPANY, LH.GRAPHIC_TYPE AS HEADER, LH.GRAPHIC FROM " & strSQL
                    ' A GraphicType of 0 or 1 keeps just that graphic, e.g. 1 adds WHERE
                    ' LH.GRAPHIC_TYPE = 1. The default of -1 keeps both.
                    If GraphicType >= 0 Then
                        strSQL &= " WHERE LH.GRAPHIC_TYPE = " & GraphicType
                    End If
                Case Else
                        'NA
            End Select

            GetDocumentLetterheadSQL = strSQL

        Else
            strSQL = ""
            Select Case Purpose
                Case "DBTRSTMT", "RMDRLTTR"
                    ' The per-company table is filtered by company and, optionally, Header only,
                    ' with no purpose ranking or DEFAULT fallback. Any other purpose returns an
                    ' empty string.
                    strSQL = "SELECT * FROM EUROBS.STMT_GRAPHICS WHERE COMPANY = '" & strSafeCompany & "'"
                    If GraphicType > -1 Then
                        strSQL &= " AND Header = " & GraphicType
                    End If
                Case Else
                        'NA
            End Select

            GetDocumentLetterheadSQL = strSQL
        End If

    End Function

End Module
