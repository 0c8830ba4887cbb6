''' <summary>
''' Each property reads and writes the Text of one value label from the designer layout, so a getter
''' returns whatever was last set there; only LongTermContract also changes the layout.
''' </summary>
Public Class ucFennofenOrderHeader

    Friend Property PONumber() As String
        Get
            Return tjlblPONo.Text
        End Get
        Set(ByVal value As String)
            tjlblPONo.Text = value
        End Set
    End Property

    Friend Property PODate() As String
        Get
            Return tjlblPODate.Text
        End Get
        Set(ByVal value As String)
            tjlblPODate.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Only this setter toggles the contract row, so no other property ever changes the control's
    ''' height.
    ''' </summary>
    Friend Property LongTermContract() As String
        Get
            Return tjlblLongTermContractDates.Text
        End Get
        Set(ByVal value As String)
            tjlblLongTermContractDates.Text = value
            ' An empty string hides the caption and the value and shrinks the control from its
            ' designer height of 85 to 60, which cuts off the row at y=56; any non-empty text
            ' restores 85. pnlTop is anchored on all four sides, so it resizes with the control,
            ' and linTop, docked to its bottom, moves up with it.
            If tjlblLongTermContractDates.Text.Length > 0 Then
                lblLongTermContract.Visible = True
                tjlblLongTermContractDates.Visible = True
                Me.Height = 85
            Else
                lblLongTermContract.Visible = False
                tjlblLongTermContractDates.Visible = False
                Me.Height = 60
            End If
        End Set
    End Property

    Friend Property OrderLocation() As String
        Get
            Return tjlblLocation.Text
        End Get
        Set(ByVal value As String)
            tjlblLocation.Text = value
        End Set
    End Property

    Friend Property OrderSupplier() As String
        Get
            Return tjlblSupplier.Text
        End Get
        Set(ByVal value As String)
            tjlblSupplier.Text = value
        End Set
    End Property

    Friend Property OrderBuyer() As String
        Get
            Return tjlblBuyer.Text
        End Get
        Set(ByVal value As String)
            tjlblBuyer.Text = value
        End Set
    End Property

    Friend Property OrderAuthoriser() As String
        Get
            Return tjlblAuthoriser.Text
        End Get
        Set(ByVal value As String)
            tjlblAuthoriser.Text = value
        End Set
    End Property

    Friend Property OrderStatus() As String
        Get
            Return tjlblStatus.Text
        End Get
        Set(ByVal value As String)
            tjlblStatus.Text = value
        End Set
    End Property

    Friend Property OrderInvoice() As String
        Get
            Return tjlblInvoice.Text
        End Get
        Set(ByVal value As String)
            tjlblInvoice.Text = value
        End Set
    End Property

    Private Sub ucFennofenOrderHeader_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' pnlTop is passed because every caption label is a child of that panel rather than of the
        ' control itself.
        Fennofen_SetLabels(pnlTop, modLanguage.TextSuffixes.tsColon)
    End Sub
End Class
