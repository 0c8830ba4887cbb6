Imports System.Data.SqlClient
''' <summary>
''' Encapsulates values for a table. One or more of these can be used to make up the FieldValues property for a clsEntityInfo object
''' </summary>
Public Class clsFieldsValues
    ''' <summary>
    ''' The name of the Database table (if this isn't a a field-less entity) to which the field belongs. This is used to determine
    ''' whether to open/close that  table when exporting multiple nested entities' values to SQL statements for DB insert operations
    ''' </summary>    
    Public Property EntityTable As String

    ''' <summary>
    ''' The Dictionary of field names/values for a particular entity
    ''' </summary>
    Public Property FieldValue As Dictionary(Of String, Object)


    ''' <summary>
    ''' If true the table won't (most likely will be a field-less entity) be used when exporting multiple nested entities' values as SQL queries 
    ''' for DB insert operations
    ''' </summary>    
    Public Property NonDBField As Boolean

    ''' <summary>
    ''' Create an instance of this class specifying a table
    ''' </summary> 
    Public Sub New(Table As String, Optional NonDB As Boolean = False)
        ' A NonDBField instance only carries values, because SQLCmd returns Nothing for it.
        NonDBField = NonDB
        EntityTable = Table

        FieldValue = New Dictionary(Of String, Object)
    End Sub

    ''' <summary>
    ''' Will generate a Sql Insert Command that can then be used to insert the entity's vaues into a table.
    ''' </summary>    
    Public Function SQLCmd(conn As SqlConnection) As SqlCommand
        ' Callers get Nothing back for non-database entities and must check for it before
        ' executing.
        If Not NonDBField Then
            Dim SqlF = ""
            Dim SqlV = ""
            Dim cmd As New SqlCommand
            cmd.Connection = conn

            ' Each key becomes both a column name and a parameter name prefixed with "@". Only the
            ' values go through parameters; the table and column names are placed into the text as
            ' given.
            For Each FieldName In Me.FieldValue.Keys
                If SqlF.Length > 0 Then SqlF += ", "
                SqlF += FieldName

                If SqlV.Length > 0 Then SqlV += ", "
                SqlV += "@" + FieldName

                cmd.Parameters.AddWithValue("@" + FieldName, CNothingDBNull(Me.FieldValue(FieldName)))
            Next

            ' For table X with keys A and B this gives "INSERT INTO FMAIF.X (A, B) VALUES (@A,
            ' @B); ", with the columns in the dictionary's key order.
            cmd.CommandText = "INSERT INTO FMAIF." & EntityTable & " (" & SqlF & ") VALUES (" & SqlV & "); "

            'Return and expect the id of the inserted record
            If Me.EntityTable.Equals("SALES_INVOICES") Then cmd.CommandText += "SELECT SCOPE_IDENTITY();"

            Return cmd
        Else
            Return Nothing
        End If

    End Function

End Class
