Class clsCalcVAT

    Private dtVAT As DataTable

    ''' <summary>
    ''' Dropping the table makes the next LineVAT call start new per-rate totals.
    ''' </summary>
    Public Sub Clear()
        If dtVAT IsNot Nothing Then
            dtVAT.Clear()
            dtVAT = Nothing
        End If
    End Sub

    ''' <summary>
    ''' VAT is worked out on each rate's running total, and only the change is returned, so the
    ''' per-line figures add up to the VAT on the total. For example, if CalcVAT gives 2.00 on 10
    ''' and 3.01 after another 5 is added, the second line returns 1.01.
    ''' </summary>
    Public Function LineVAT(ByVal Amount As Decimal, ByVal Rate As Decimal, Optional ByVal GrossAmount As Boolean = False) As Decimal

        If dtVAT Is Nothing Then
            dtVAT = New DataTable
            With dtVAT
                .Columns.Add("Rate", GetType(Decimal))
                .Columns.Add("Amount", GetType(Decimal))
                .Columns.Add("VAT", GetType(Decimal))
            End With
        End If

        Dim decNewVAT As Decimal

        With dtVAT
            With .DefaultView
                ' The rate is formatted with the invariant culture so the filter always uses "."
                ' as the decimal point, e.g. "Rate = 19.5".
                .RowFilter = "Rate = " & Rate.ToString(System.Globalization.CultureInfo.InvariantCulture)
                If .Count = 0 Then
                    ' The first line seen at a rate adds a zeroed row, which the filtered view
                    ' then shows as its only item.
                    dtVAT.Rows.Add(Rate, 0D, 0D)
                End If
                .Item(0)("Amount") = .Item(0)("Amount") + Amount
                decNewVAT = CalcVAT(.Item(0)("Amount"), Rate, GrossAmount)
                decNewVAT = decNewVAT - .Item(0)("VAT")
                .Item(0)("VAT") = .Item(0)("VAT") + decNewVAT
            End With
        End With

        Return decNewVAT

    End Function

End Class
