Public Class ucFennofenOrderBuyer

#Region "Form Variables"

    ''' <summary>
    ''' Caption for this control's message boxes, e.g. "ZENVIVIA-Fennofen [Order Buyer]" with the
    ''' AccessibleDescription the designer sets.
    ''' </summary>
    Friend ReadOnly Property Title As String
        Get
            Return "ZENVIVIA-Fennofen [" & AccessibleDescription & "]"
        End Get
    End Property

#End Region

#Region "Constructor"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Stretches the data panel to the control's full size; On Error Resume Next ignores any
    ''' failure while sizing.
    ''' </summary>
    Private Sub Me_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize

        On Error Resume Next

        With pnlData
            .Height = Me.Height
            .Width = Me.Width
        End With

    End Sub

#End Region

#Region "Public External Interface"

    ''' <summary>
    ''' Returns True only if every step completes; on an exception it shows a message and returns
    ''' False.
    ''' </summary>
    Friend Function Initialised() As Boolean

        Try

            SetBackColour(Me, Color.Empty)

            Fennofen_SetLabels(pnlData, TextSuffixes.tsColon)

            ' Set after Fennofen_SetLabels, so these texts are the ones left on the two labels.
            lblInternalRef_1.Text = LGS("fennofenInternalRef", "Internal Ref", TextSuffixes.tsColon, 1)
            lblInternalRef_2.Text = LGS("fennofenInternalRef", "Internal Ref", TextSuffixes.tsColon, 2)

            ' Sizes the panel once now, without waiting for a Resize event.
            Me_Resize(Me, Nothing)

            Initialised = True

        Catch ex As Exception

            MsgBoxTJ(LGS("msgFailedToInitialise", "Failed to initialise"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Title, 0, "", ex)

        End Try

    End Function

    ''' <summary>
    ''' Array must hold at least nine elements, indexes 0 to 8; fewer raises an exception here,
    ''' which is not caught.
    ''' </summary>
    Friend Sub RefreshTopPannel(Array() As String)

        fennofenOrderHeader.PONumber = Array(0)
        fennofenOrderHeader.PODate = Array(1)
        fennofenOrderHeader.OrderLocation = Array(2)
        fennofenOrderHeader.OrderSupplier = Array(3)
        fennofenOrderHeader.OrderBuyer = Array(4)
        fennofenOrderHeader.OrderAuthoriser = Array(5)
        fennofenOrderHeader.OrderStatus = Array(6)
        fennofenOrderHeader.OrderInvoice = Array(7)
        fennofenOrderHeader.LongTermContract = Array(8)

    End Sub

    ''' <summary>
    ''' PurchOrderId only tags a failure; the view's rows fill the panel's controls.
    ''' </summary>
    Friend Function RefreshData(PurchOrderId As Integer, ByRef dvData As DataView) As Boolean

        Dim iStep As Integer = 0
        Try

            iStep = 1

            Fennofen_SetControls(pnlData, dvData.ToTable)

            RefreshData = True

        Catch ex As Exception

            If PurchOrderId > 0 Then ex.Data.Add("TJ_Id", PurchOrderId)
            If iStep > 0 Then ex.Data.Add("TJ_Step", iStep)

            MsgBoxTJ(LGS("msgErrorSearching", "An error occurred whilst searching."), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
                Title, 0, "", ex)

        End Try

    End Function

#End Region

End Class
