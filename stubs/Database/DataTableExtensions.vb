' Stand-in: System.Data.DataTableExtensions.AsDataView for Mono, whose System.Data.DataSetExtensions
' throws PlatformNotSupportedException there (the reminder selection's language and credit-type
' lists call it). Compiled into LanriTra: the module of the framework's name serves the qualified
' call, VB binds ahead of the framework's; the extension in LanriTra's own namespace, nearer than
' the imported one, serves the calls on a table. A new view of the whole table, as the framework's.
Imports System.Runtime.CompilerServices

Namespace Global.System.Data

    Public Module DataTableExtensions

        Public Function AsDataView(table As DataTable) As DataView
            Return New DataView(table)
        End Function

    End Module

End Namespace

Public Module modDataTableExtensions

    <Extension>
    Public Function AsDataView(table As DataTable) As DataView
        Return Global.System.Data.DataTableExtensions.AsDataView(table)
    End Function

End Module
