Class AddItem

    Private m_Value As Object
    Private m_Description As String

    ReadOnly Property Value() As Object
        Get
            Return m_Value
        End Get
    End Property

    ReadOnly Property Description() As String
        Get
            Return m_Description
        End Get
    End Property

    Sub New(ByVal NewValue As Object, ByVal NewDescription As String)

        m_Value = NewValue
        m_Description = NewDescription

    End Sub

    ''' <summary>
    ''' List controls show an item's text through ToString, so the Description is displayed while
    ''' Value carries the underlying key.
    ''' </summary>
    Public Overrides Function ToString() As String

        Return m_Description

    End Function

End Class
