Class clsControls

    Private mContainer As Control
    Private mControl As Control
    Private mstrName As String

    Friend WriteOnly Property Container() As Control
        Set(ByVal Value As Control)
            mContainer = Value
        End Set
    End Property

    Friend WriteOnly Property Control() As Control
        Set(ByVal Value As Control)
            mControl = Value
            ' The prefix is the text before the first underscore, e.g. "chkOption_3" gives
            ' "chkOption". Control names must contain an underscore, and Container and Control
            ' must both be set before any lookup.
            mstrName = Left(mControl.Name, InStr(mControl.Name, "_") - 1)
        End Set
    End Property

    ''' <summary>
    ''' Searches only the container's direct children for a control of the same type name, with the
    ''' same prefix and ending "_" plus Index. When several match, the last one wins; when none
    ''' match, Nothing is returned.
    ''' </summary>
    Friend Function FindControl(ByVal Index As Integer) As Control
        Dim ctlFind As Control = Nothing
        For Each ctlControl As Control In mContainer.Controls
            If ctlControl.GetType.Name = mControl.GetType.Name And ctlControl.Name.StartsWith(mstrName & "_") And ctlControl.Name.EndsWith("_" & Index) Then
                ctlFind = ctlControl
            End If
        Next ctlControl
        Return ctlFind
    End Function

    ''' <summary>
    ''' Only CheckBox and RadioButton controls are affected; other matches and missing indexes are
    ''' ignored.
    ''' </summary>
    Friend Sub Enabled(ByVal Index As Integer, ByVal value As Boolean)
        Dim ctlFind As Control = FindControl(Index)
        If Not ctlFind Is Nothing Then
            If TypeOf ctlFind Is CheckBox Then
                CType(ctlFind, CheckBox).Enabled = value
            ElseIf TypeOf ctlFind Is RadioButton Then
                CType(ctlFind, RadioButton).Enabled = value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False when no CheckBox or RadioButton is found, because the function then ends with
    ''' Boolean's default value.
    ''' </summary>
    Friend Function IsEnabled(ByVal Index As Integer) As Boolean
        Dim ctlFind As Control = FindControl(Index)
        If Not ctlFind Is Nothing Then
            If TypeOf ctlFind Is CheckBox Then
                Return CType(ctlFind, CheckBox).Enabled
            ElseIf TypeOf ctlFind Is RadioButton Then
                Return CType(ctlFind, RadioButton).Enabled
            End If
        End If
    End Function

    Friend Sub Checked(ByVal Index As Integer, ByVal value As Boolean)
        Dim ctlFind As Control = FindControl(Index)
        If Not ctlFind Is Nothing Then
            If TypeOf ctlFind Is CheckBox Then
                CType(ctlFind, CheckBox).Checked = value
            ElseIf TypeOf ctlFind Is RadioButton Then
                CType(ctlFind, RadioButton).Checked = value
            End If
        End If
    End Sub

    ''' <summary>
    ''' As with IsEnabled, a missing index or another control type yields False.
    ''' </summary>
    Friend Function IsChecked(ByVal Index As Integer) As Boolean
        Dim ctlFind As Control = FindControl(Index)
        If Not ctlFind Is Nothing Then
            If TypeOf ctlFind Is CheckBox Then
                Return CType(ctlFind, CheckBox).Checked
            ElseIf TypeOf ctlFind Is RadioButton Then
                Return CType(ctlFind, RadioButton).Checked
            End If
        End If
    End Function

    ''' <summary>
    ''' RadioButton has no three-state value, so only a CheckBox match is changed.
    ''' </summary>
    Friend Sub SetCheckState(ByVal Index As Integer, ByVal value As CheckState)
        Dim ctlFind As Control = FindControl(Index)
        If Not ctlFind Is Nothing Then
            If TypeOf ctlFind Is CheckBox Then
                CType(ctlFind, CheckBox).CheckState = value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns CheckState.Unchecked, the enum's default, when no CheckBox matches.
    ''' </summary>
    Friend Function GetCheckState(ByVal Index As Integer) As CheckState
        Dim ctlFind As Control = FindControl(Index)
        If Not ctlFind Is Nothing Then
            If TypeOf ctlFind Is CheckBox Then
                Return CType(ctlFind, CheckBox).CheckState
            End If
        End If
    End Function

End Class
