Imports TJUI1.ucTJCombo
Imports TJUI1.ucTJList.clsItemList
Imports TJUI1.ucTJList.ucItem
Imports TJUI1.ModuleTJList
Imports VB = Microsoft.VisualBasic

Partial Public Class ucFMAAccountMaster
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised to listeners of this control; a RaiseEvent with no handlers attached does nothing.
    ''' </summary>
    Public Event AcceptButton As AcceptButtonEventHandler
    Public Event CancelButton As CancelButtonEventHandler
    Public Event HeaderChange As HeaderChangeEventHandler
    Public Event StatusChange As StatusChangeEventHandler

    ''' <summary>
    ''' The title is the control's AccessibleName, so changing that property changes what callers
    ''' see as the title.
    ''' </summary>
    Friend ReadOnly Property Title() As String
        Get
            Title = Me.AccessibleName
        End Get
    End Property

    ''' <summary>
    ''' Read late-bound from whatever object sits in the control's Tag, so Tag must hold an object
    ''' exposing Number or a runtime error follows; the value is converted to String on return.
    ''' </summary>
    Friend ReadOnly Property FMACompany() As String
        Get
            FMACompany = Tag.Number
        End Get
    End Property
    ''' <summary>
    ''' Also read late-bound from Tag, so the same object must expose DecimalPlaces as a value
    ''' convertible to Integer.
    ''' </summary>
    Friend ReadOnly Property DecimalPlaces() As Integer
        Get
            DecimalPlaces = Tag.DecimalPlaces
        End Get
    End Property

    Friend ReadOnly Property IsEnquiry() As Boolean
        Get
            IsEnquiry = mblnIsEnquiry
        End Get
    End Property

    ''' <summary>
    ''' Gives the selected analysis rule value as text, or an empty string when nothing is selected,
    ''' so callers never receive Nothing.
    ''' </summary>
    Friend ReadOnly Property AnalysisRule() As String
        Get
            If Not tjcboAnalysisRule.SelectedValue Is Nothing Then
                AnalysisRule = tjcboAnalysisRule.SelectedValue.ToString
            Else
                AnalysisRule = ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as AnalysisRule: the selected analysis type value as text, or an empty string
    ''' when the combo has no selection.
    ''' </summary>
    Friend ReadOnly Property AnalysisType() As String
        Get
            If Not tjcboAnalysisType.SelectedValue Is Nothing Then
                AnalysisType = tjcboAnalysisType.SelectedValue.ToString
            Else
                AnalysisType = ""
            End If
        End Get
    End Property

    Friend ReadOnly Property IsCompany() As Boolean
        Get
            Return mClass.IsCompany
        End Get
    End Property

    Friend ReadOnly Property IsNominal() As Boolean
        Get
            Return mClass.IsNominal
        End Get
    End Property

    Friend ReadOnly Property IsSubledger() As Boolean
        Get
            Return mClass.IsSubledger
        End Get
    End Property

    Friend ReadOnly Property IsCreditor() As Boolean
        Get
            Return mClass.IsCreditor
        End Get
    End Property

    Friend ReadOnly Property IsDebtor() As Boolean
        Get
            Return mClass.IsDebtor
        End Get
    End Property

    ''' <summary>
    ''' True only when all three hold, checked left to right with short-circuiting: the account is
    ''' nominal, a currency is selected, and that currency's SHORT_CODE is not "00". For example, a
    ''' nominal account with a selected currency whose short code is "00" gives False, as does any
    ''' non-nominal account whatever its currency.
    ''' </summary>
    Friend ReadOnly Property IsCurrency() As Boolean
        Get
            If IsNominal AndAlso tjcboCurrency_1.SelectedValue IsNot Nothing AndAlso tjcboCurrency_1.GetFMAValue("SHORT_CODE") <> "00" Then
                IsCurrency = True
            Else
                IsCurrency = False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Removes every dot from the typed account, so "12.345.6" gives "123456"; an empty box gives
    ''' an empty string.
    ''' </summary>
    Friend ReadOnly Property AccountNo() As String
        Get
            AccountNo = tjtxtAccount.Text.Replace(".", "")
        End Get
    End Property

    ''' <summary>
    ''' Returns the control's ActiveControl typed as Object, so callers must cast it before using
    ''' control members.
    ''' </summary>
    Friend ReadOnly Property ActControl() As Object
        Get
            ActControl = Me.ActiveControl
        End Get
    End Property

    ''' <summary>
    ''' Write-only indexed property. Description is the index and the assigned value is the code,
    ''' and both are passed to MostRecentlyUsed_Set.
    ''' </summary>
    Private WriteOnly Property MostRecentlyUsed(ByVal Description As String) As Object
        Set(ByVal CodeValue As Object)
            ' Stays 0 when the account matches none of the four ledger types below.
            Dim intType As Integer = 0
            ' The first matching check wins in this order: nominal, subledger, creditor, debtor.
            ' An account reporting more than one type is therefore recorded under the earliest.
            If IsNominal Then
                intType = modAppPublic.MostRecentlyUsedTypes.mruAccountNominal
            ElseIf IsSubledger Then
                intType = modAppPublic.MostRecentlyUsedTypes.mruAccountSubledger
            ElseIf IsCreditor Then
                intType = modAppPublic.MostRecentlyUsedTypes.mruAccountCreditor
            ElseIf IsDebtor Then
                intType = modAppPublic.MostRecentlyUsedTypes.mruAccountDebtor
            End If
            ' CStr turns a Nothing code into an empty string. The last argument is always passed
            ' as an empty string.
            MostRecentlyUsed_Set(intType, CStr(CodeValue), Description, "")
        End Set
    End Property

    ''' <summary>
    ''' Lets code outside the event's declaring class trigger HeaderChange, passing the new header
    ''' text unchanged to any handlers.
    ''' </summary>
    Friend Sub ChangeHeader(ByVal Text As String)
        RaiseEvent HeaderChange(Text)
    End Sub

End Class
