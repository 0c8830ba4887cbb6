' Stand-in for ComponentOne controls and libraries (C1FlexGrid, C1List, C1Input, C1Command, C1Preview, C1Report, C1Excel, C1Zip).
' They cannot be had here; see the README ("Stand-ins"). Each file of this project says what it replaces at its top.

Namespace C1

    ''' <summary>What the stand-ins' collections share: a list read by index, counted and walked.</summary>
    Public MustInherit Class StandInCollection(Of T)
        Implements IEnumerable

        Friend ReadOnly List As New List(Of T)

        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

End Namespace
