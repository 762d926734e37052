''' <summary>
''' A counter panel that holds a count between 0 and 999 and shows it against a total, either as one
''' line or with a progress bar and remaining count depending on the view. Two hot keys step the
''' count through Execute: the start key adds one and the stop key subtracts one. Every change to
''' Numerator or Denominator refreshes CountLabel and the progress bar through SetCountLabel.
''' Clicking the name opens CountOptionDialog. Key hooking is paused while the dialog is open, and
''' on OK the new data is applied and the new hot keys are registered.
''' </summary>
Public Class CountPanel
    Inherits TimerPanel

    ''' <summary>
    ''' Every Numerator and Denominator value is clamped to the range MinCount to MaxCount before it
    ''' is stored.
    ''' </summary>
    Private Const MinCount As Integer = 0
    Private Const MaxCount As Integer = 999
    Private _StartKey As InputValue = InputValue.Unknown
    Private _StopKey As InputValue = InputValue.Unknown
    Private _Descript As String
    Private _Numerator As Integer
    Private _Denominator As Integer
    Private _Unit As String
    Private Event DescriptChanged()
    Private Event NumeratorChanged()
    Private Event DenominatorChanged()
    Private Event UnitChanged()

#Region "constructor"


    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "data member"

    ''' <summary>
    ''' The getter builds a new CountData on each call, so changing the returned object does not
    ''' change the panel. The setter throws on Nothing, copies the values only when they differ from
    ''' the current data, and then raises all four change events so the labels are redrawn even if a
    ''' single setter found no change.
    ''' </summary>
    Public Property CountData() As CountData
        Get
            Dim data As New CountData(Descript, Numerator, Denominator, Unit)
            data.StartKey = _StartKey
            data.StopKey = _StopKey
            Return data
        End Get
        Set(ByVal value As CountData)
            If value Is Nothing Then Throw New NullReferenceException()
            If Me.CountData Is Nothing OrElse Not Me.CountData.Equals(value) Then
                With value
                    Me.Descript = .Descript
                    Me.Denominator = .Denominator
                    Me.Numerator = .Numerator
                    Me.Unit = .Unit
                    Me._StartKey = .StartKey
                    Me._StopKey = .StopKey
                    Me.HotKeyText = (New HotKeyMap).GetModifiedString(.StartKey)
                End With
                Me.OnNumeratorChanged()
                Me.OnDenominatorChanged()
                Me.OnDescriptChanged()
                Me.OnUnitChanged()
            End If
        End Set
    End Property

    Public Overrides Function GetData() As TimerData
        Return Me.CountData
    End Function

    ''' <summary>
    ''' The getter reads the label text, not _Descript, so a Descript value of Nothing comes back as
    ''' whatever the label shows.
    ''' </summary>
    Private Property Descript() As String
        Get
            Return NameLabel.Text
        End Get
        Set(ByVal value As String)
            If value <> _Descript Then
                _Descript = value
                OnDescriptChanged()
            End If
        End Set
    End Property


    Public Property Numerator() As Integer
        Get
            Return _Numerator
        End Get
        Set(ByVal value As Integer)
            ' The value is clamped to the range 0 to 999, so -5 is stored as 0 and 1200 as 999. An
            ' event is raised only if the clamped value differs from the stored one.
            value = Math.Max(MinCount, value)
            value = Math.Min(MaxCount, value)
            If value <> _Numerator Then
                _Numerator = value
                Me.OnNumeratorChanged()
            End If
        End Set
    End Property

    Public Property Denominator() As Integer
        Get
            Return _Denominator
        End Get
        Set(ByVal value As Integer)
            value = Math.Max(MinCount, value)
            value = Math.Min(MaxCount, value)
            If value <> _Denominator Then
                _Denominator = value
                Me.OnDenominatorChanged()
            End If
        End Set
    End Property

    Public Property Unit() As String
        Get
            Return _Unit
        End Get
        Set(ByVal value As String)
            If value <> _Unit Then
                _Unit = value
                Me.OnUnitChanged()
            End If
        End Set
    End Property


    Public Property HotKeyText() As String
        Get
            Return HotkeyLabel.Text
        End Get
        Set(ByVal value As String)
            HotkeyLabel.Text = value
        End Set
    End Property
#End Region

#Region "fire event"

    Private Sub OnDescriptChanged()
        NameLabel.Text = _Descript
        RaiseEvent DescriptChanged()
    End Sub

    Private Sub OnNumeratorChanged()
        RaiseEvent NumeratorChanged()
    End Sub

    Private Sub OnDenominatorChanged()
        RaiseEvent DenominatorChanged()
    End Sub

    Private Sub OnUnitChanged()
        RaiseEvent UnitChanged()
    End Sub
#End Region

#Region "keyhook handle"
    ''' <summary>
    ''' If the start key and the stop key are equal, only the increment runs.
    ''' </summary>
    Protected Overrides Sub Execute(ByVal iv As InputValue)
        If iv.Equals(_StartKey) Then
            Me.IncrimentCount()
        ElseIf iv.Equals(_StopKey) Then
            Me.DecrimentCount()
        End If
    End Sub

    Public Sub IncrimentCount()
        ' The count stops at Denominator. For example, with Numerator 5 and Denominator 5, the
        ' check 5 < 6 is true, so nothing changes.
        If Denominator < Numerator + 1 Then Return
        Numerator += 1
    End Sub

    Public Sub DecrimentCount()
        ' There is no check here; the Numerator setter keeps the result from going below 0.
        Numerator -= 1
    End Sub
#End Region


    '件数、単位の取得と設定ダイアログの表示
#Region "Function button"

    Private Sub SetCountLabel() Handles Me.NumeratorChanged, Me.DenominatorChanged
        ' With Numerator 3, Denominator 10 and unit 件, Advance view shows "残り 7 件 - 3 件 / 10 件",
        ' where {3} is Denominator minus Numerator, and Simple view shows "3 件 / 10 件". An empty
        ' unit drops the leading space.
        Dim countFormat As String = If(Me.View = TimerStyle.Advance, "残り {3}{2} - {0}{2} / {1}{2}", "{0}{2} / {1}{2}")
        Dim unitString As String = If(String.IsNullOrEmpty(_Unit), "", " " & _Unit)
        CountLabel.Text = String.Format(countFormat, _Numerator, _Denominator, unitString, _Denominator - _Numerator)
        ' Maximum is set before Value so that a new Value no larger than the new total fits within
        ' the bar's range.
        Me.TimerProgress.Maximum = _Denominator
        Me.TimerProgress.Value = _Numerator
    End Sub

    Private Sub ShowCountSettingDialog(ByVal sender As Object, ByVal e As EventArgs) Handles Me.LabelClick
        Dim dlg As New CountOptionDialog
        ' The sender is the panel itself, because Label_Clicked raises LabelClick with Me.
        Dim panel As CountPanel = CType(sender, CountPanel)
        ' The old keys are saved first, because assigning panel.CountData below overwrites
        ' _StartKey and _StopKey. The old values are still needed to swap registrations or to roll
        ' back.
        Dim inckey As InputValue = panel._StartKey
        Dim deckey As InputValue = panel._StopKey

        ' Key hooking is off while the dialog is open, so keys pressed in it do not step any
        ' timer. It is turned back on after the dialog is disposed, even when applying fails.
        FormControler.CanKeyHook = False
        Try
            dlg.IncKey = inckey
            dlg.DecKey = deckey
            dlg.CountData = panel.CountData
            dlg.TimerKeys = FormControler.GetTimerTable

            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim nStartKey As InputValue = dlg.CountData.StartKey
                Dim nStopKey As InputValue = dlg.CountData.StopKey
                panel.CountData = dlg.CountData

                'インクリメントキーの設定処理
                If Not inckey.Equals(nStartKey) Then
                    ' When SwapHotKey returns False, the panel goes back to its old start key and
                    ' label, and the rejected key is reported to the user.
                    If FormControler.SwapHotKey(inckey, nStartKey) Then
                        panel.HotKeyText = (New HotKeyMap).GetModifiedString(nStartKey)
                    Else
                        panel._StartKey = inckey
                        panel.HotKeyText = (New HotKeyMap).GetModifiedString(inckey)
                        MsgBox(String.Format("'{0}'は使用中です", nStartKey.GetModifiedKeyString))
                    End If
                End If

                'デクリメントキーの設定処理
                If (deckey IsNot Nothing AndAlso nStopKey Is Nothing) OrElse (deckey Is Nothing AndAlso nStopKey IsNot Nothing) OrElse (deckey IsNot Nothing AndAlso nStopKey IsNot Nothing AndAlso Not deckey.Equals(nStopKey)) Then
                    If deckey Is Nothing Then
                        FormControler.AddHotKey(nStopKey, Me)
                    ElseIf nStopKey Is Nothing Then
                        FormControler.RemoveHotKey(deckey)
                    Else
                        If Not FormControler.SwapHotKey(deckey, nStopKey) Then
                            ' Only _StopKey is rolled back here, since HotkeyLabel shows the start
                            ' key alone.
                            panel._StopKey = deckey
                            MsgBox(String.Format("'{0}'は使用中です", nStopKey.GetModifiedKeyString))
                        End If
                    End If
                End If
            End If
        Finally
            dlg.Dispose()
            FormControler.CanKeyHook = True
        End Try
    End Sub
#End Region

#Region "mouse click"

#Region "viewchanged"
    'simple, advanceモードによって表示ラベル名を変化
    Protected Overrides Sub OnViewChanged(ByVal value As TimerStyle)
        If value = TimerPanel.TimerStyle.Simple Then
            NameLabel.Location = New Point(1, 4)
            NameLabel.MaximumSize = New Size(85, 12)
            TimerProgress.Visible = False
            CountLabel.Location = New Point(83, 4)
            CountLabel.MaximumSize = New Size(145, 11)
            Me.Size = New Size(255, 18)
            HotkeyLabel.Visible = False
        ElseIf value = TimerPanel.TimerStyle.Advance Then
            NameLabel.Location = New Point(1, 7)
            NameLabel.MaximumSize = New Size(229, 12)
            TimerProgress.Location = New Point(3, 19)
            TimerProgress.Size = New Size(229, 12)
            TimerProgress.Visible = True
            CountLabel.Location = New Point(1, 34)
            CountLabel.MaximumSize = New Size(160, 11)
            Me.Size = New Size(255, 48)
            HotkeyLabel.Visible = True
        End If
        ' The count text depends on the view, so it is rebuilt after each layout switch.
        SetCountLabel()
    End Sub
#End Region

#Region "button"
    ''■ 件数パネル内の各オブジェクトのクリック通知を変更する
    Public Event LabelClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub Label_Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameLabel.Click
        ' Raising the event with Me instead of the label lets handlers treat the sender as the
        ' CountPanel.
        RaiseEvent LabelClick(Me, e)
    End Sub
#End Region

#Region "mouse events designer hook"
    Private Sub _MemberMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        HotkeyLabel.MouseDown, CountLabel.MouseDown
        ' The label-relative point is shifted by the label's Left and Top to get panel
        ' coordinates. For example, a label at Left 83 clicked at X 10 becomes X 93. The sender is
        ' late-bound, so the handler only suits controls that have Left and Top.
        Dim argv As New MouseEventArgs(e.Button, e.Clicks, sender.Left + e.X, sender.Top + e.Y, e.Delta)
        Me.OnMouseDown(argv)
    End Sub

    Private Sub _MemberMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        HotkeyLabel.MouseMove, CountLabel.MouseMove
        Dim argv As New MouseEventArgs(e.Button, e.Clicks, sender.Left + e.X, sender.Top + e.Y, e.Delta)
        Me.OnMouseMove(argv)
    End Sub
#End Region

#End Region
End Class
