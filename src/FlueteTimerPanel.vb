''' <summary>
''' Counts a number of seconds down on a progress bar and shows it in a panel. InnerTimer ticks
''' drive Timer_Tick. Execute starts or stops the count from the configured keys, and a new start
''' while the count is running adds extra time. Every duration is multiplied by ratio, which
''' ChangeRatio sets again whenever the player or effect flag changes or IsMusic flips. When IsMusic
''' is set, durations are capped at 600 seconds. Assigning Data resets the count and redraws the
''' note icons and hot-key text. Clicking the name label opens a selection dialog and re-registers
''' the start and stop hot keys through FormControler.
''' </summary>
Public Class FlueteTimerPanel
    Inherits TimerPanel
    Implements ITimer

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    '楽譜と秘宝加算後の係数
    Private ratio As Double = 1

    '上限600秒
    Private Const UpperLimitTime As Integer = 600

    '秒数延長状態
    Private IsExtending As Boolean = False

    '奏者フラグ
    Private _IsFluteMaster As Boolean = False

    '秘宝発動フラグ
    Private _IsFeature As Boolean = False

    '設定データ
    Private _TimerData As New FlueteData
    '========================================================================================================================================
    '[    イベント               ]
    '========================================================================================================================================
    '#Region "イベント"
    '----- 奏者_変更 -----
    Private Event FluteMasterChanged()
    '----- 楽譜_変更 -----
    Private Event MusicChenged()
    '----- ラベル_クリック -----
    Public Event LabelClick(ByVal sender As Object, ByVal e As EventArgs)
    '----- ホットキーラベル_クリック -----
    Public Event HotKeyLabelClick(ByVal sender As Object, ByVal e As EventArgs)
    '#End Region

    '========================================================================================================================================
    '[    プロパティ             ]
    '========================================================================================================================================
    '#Region "プロパティ"
    Private Property LabelText() As String
        Get
            Return NameLable.Text
        End Get
        Set(ByVal value As String)
            NameLable.Text = value
        End Set
    End Property

    Private Property CountText() As String
        Get
            Return TimerLable.Text
        End Get
        Set(ByVal value As String)
            TimerLable.Text = value
        End Set
    End Property

    Private Property CountValue() As Integer
        '運用タイマー
        Get
            Return TimerProgress.Value
        End Get
        Set(ByVal value As Integer)
            ' Writing only on a real change means the bar's ValueChanged handler, which recolours
            ' the bar, runs only when the count actually moves.
            If value <> TimerProgress.Value Then
                TimerProgress.Value = value
            End If
        End Set
    End Property

    Private Property CountMaximum() As Integer
        Get
            Return TimerProgress.Maximum
        End Get
        Set(ByVal value As Integer)
            If value <> TimerProgress.Maximum Then
                TimerProgress.Maximum = value
            End If
        End Set
    End Property

    '＜プロパティ＞
    '奏者フラグ
    Public Property IsFluteMaseter()
        Set(ByVal value)
            ' The flag is compared before it is stored, so setting the same value again does not
            ' recompute the ratio or reset a running count.
            If Not value = _IsFluteMaster Then
                _IsFluteMaster = value
                RaiseEvent FluteMasterChanged()
            End If
        End Set
        Get
            Return _IsFluteMaster
        End Get
    End Property

    '効果発動フラグ
    Public Property IsFeature() As Boolean
        Set(ByVal value As Boolean)
            ' This setter raises the same event as the player flag, so ChangeRatio runs either
            ' way. It recomputes the ratio and resets the count.
            If Not value = _IsFeature Then
                _IsFeature = value
                RaiseEvent FluteMasterChanged()
            End If
        End Set
        Get
            Return _IsFeature
        End Get
    End Property

    Public Property Data() As FlueteData
        '設定データ
        Set(ByVal value As FlueteData)
            ' Nothing and equal data are ignored. Because of this, reassigning the same settings
            ' does not stop a running count.
            If value Is Nothing Then Return
            If value.Equals(_TimerData) Then Return
            ' The old IsMusic is kept so MusicChenged is raised only when it flips. That re-runs
            ' ChangeRatio, which resets the count again, now with the new ratio.
            Dim pm As Boolean = _TimerData.IsMusic
            _TimerData = value

            '楽譜判定フラグの変更
            InitTimer()
            TimerReflesh()
            TimerDataChanged()
            If Not pm = _TimerData.IsMusic Then RaiseEvent MusicChenged()

        End Set
        Get
            Return _TimerData
        End Get
    End Property


    Public ReadOnly Property Enabled() As Boolean Implements ITimer.Enabled
        '機能が動作中か返す
        Get
            ' The panel counts as running while InnerTimer is enabled. ShowMusicSelectDialog uses
            ' this to refuse edits mid-count.
            Return InnerTimer.Enabled
        End Get
    End Property
    '#End Region

    '========================================================================================================================================
    '[    関数                   ]
    '========================================================================================================================================
    '#Region "関数"
    Public Overrides Function GetData() As TimerData
        Return _TimerData
    End Function
    '----- 楽譜と奏者フラグから計算係数の取得 -----
    Private Sub ChangeRatio() Handles Me.MusicChenged, Me.FluteMasterChanged
        ' The ratio is 1 unless IsMusic is set. With IsMusic it is 1.5 for the player, 2 for the
        ' effect, and 3 with both. Without IsMusic both flags are ignored.
        Dim ret As Double = 1

        If _TimerData.IsMusic Then
            If IsFluteMaseter Then ret *= 1.5
            If IsFeature Then ret *= 2
        End If

        ratio = ret
        ' Changing the ratio drops any count in progress, so a flag change mid-count stops the
        ' timer.
        InitTimer()
        TimerReflesh()
    End Sub

    '#End Region

    '========================================================================================================================================
    '[    イベントハンドル       ]
    '========================================================================================================================================
    '#Region "イベントハンドル"

    '----- タイマー周期 -----
    '#Region "タイマー"

    '----- 値変更時の背景色 -----
    Private Sub TimerProgress_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerProgress.ValueChanged
        Dim td = _TimerData
        ' Colours follow the remaining-time setting. With RemainingTime 10, counts 0–10 are red
        ' and 11–20 orange. Above that the bar is blue after an extension and green otherwise.
        If CountValue <= td.RemainingTime Then
            TimerProgress.ForeColor = Color.Red
        ElseIf CountValue <= 2 * td.RemainingTime Then
            TimerProgress.ForeColor = Color.Orange
        Else
            If IsExtending Then
                TimerProgress.ForeColor = Color.CornflowerBlue
            Else
                TimerProgress.ForeColor = Color.LimeGreen
            End If
        End If
    End Sub
    '----- 周期処理 -----
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles InnerTimer.Tick
        Dim td = _TimerData
        Dim elapsedTime = td.ElapsedTime
        Dim remainingTime = td.RemainingTime

        ' Each tick takes one second off. A tick that finds the count already at 0 stops the timer
        ' instead.
        If CountValue > 0 Then
            CountValue -= 1
            If IsPlayedBeep Then
                If td.IsAlertWithRemainingTime Then
                    ' The remaining-time alert beeps once when the count reaches RemainingTime.
                    ' With per-second alerts it also beeps on every later tick below it.
                    If CountValue = remainingTime Then PlayBeep()
                    If td.IsAlertPerSecond Then
                        If CountValue < remainingTime Then
                            PlayBeep()
                        End If
                    End If

                ElseIf td.IsAlertWithElapsedTime Then
                    ' This compares against the bar's maximum, scaled and capped as TimerStart set it.
                    If CountValue = (CountMaximum - elapsedTime) Then
                        System.Media.SystemSounds.Exclamation.Play()
                    End If
                End If
            End If

            ' In endless mode, reaching 0 calls TimerStart with a count of 0. That takes the
            ' fresh-start branch and refills the bar immediately, so Stop is never reached.
            If (CountValue = 0) AndAlso (td.IsEndless) Then
                TimerStart()
            End If
        Else
            [Stop]()
        End If


        TimerReflesh()
    End Sub

    Protected Overrides Sub Execute(ByVal iv As InputValue)
        ' Pressing the start key while the count is running goes to the extension branch of
        ' TimerStart rather than restarting.
        If iv.Equals(Data.StartKey) Then
            TimerStart()
        ElseIf iv.Equals(Data.StopKey) Then
            [Stop]()
        End If
    End Sub
    Private Sub TimerStart() Implements ITimer.Start
        Dim td = _TimerData

        ' Assigning the scaled Double to an Integer rounds it. For example, InitTime 45 at ratio
        ' 1.5 gives 67.5, which becomes 68.
        Dim initime As Integer = td.InitTime * ratio
        Dim extratime As Integer = td.ExtraTime * ratio
        Dim maxtime As Integer = td.MaxTime * ratio
        ' isChanged is decided before the 600-second cap. It marks settings where the scaled
        ' maximum is shorter than the scaled initial time.
        Dim isChanged As Boolean = maxtime < initime

        If td.IsMusic Then
            initime = Math.Min(initime, UpperLimitTime)
            maxtime = Math.Min(maxtime, UpperLimitTime)
        End If

        Dim value As Integer = CountValue

        ' A positive count means the timer is running, so the start key extends it. The result
        ' never goes past maxtime: with maxtime 60, count 50 and extra 20, the count becomes 60.
        If value > 0 Then
            '秒数延長処理
            If extratime <= 0 Then Return
            ' When isChanged is set, an extension is applied only if the extra time is at least
            ' the current count. The bar's maximum is then switched to maxtime.
            If isChanged Then
                If extratime < value Then Return
                CountMaximum = maxtime
            End If
            IsExtending = True
            CountValue = Math.Min(maxtime, value + extratime)
        Else
            'タイマー始動
            If initime <= 0 Then Return
            Dim barMaximum As Integer
            ' On a fresh start the bar's length is the longer of the two times. With InitTime 30
            ' and MaxTime 60, the bar is 60 long and starts at 30.
            If isChanged Then
                barMaximum = initime
            Else
                barMaximum = maxtime
            End If

            IsExtending = False
            CountMaximum = barMaximum
            CountValue = Math.Min(initime, barMaximum)
            ' Only a fresh start enables InnerTimer. An extension relies on it already running.
            InnerTimer.Enabled = True
        End If
        TimerReflesh()
    End Sub

    Public Sub [Stop]() Implements ITimer.Stop
        '強制タイマー停止
        InitTimer()
        TimerReflesh()
    End Sub

    Public Sub Pause() Implements ITimer.Pause
        '一時停止
    End Sub

    Private Sub InitTimer()
        ' The count is reset before the maximum is set. The maximum is the larger of MaxTime and
        ' InitTime times the ratio, capped at 600 when IsMusic. With MaxTime 300, InitTime 500 and
        ' ratio 1.5, that is 750, which becomes 600.
        InnerTimer.Enabled = False
        CountValue = 0
        Dim mt As Double = Math.Max(Data.MaxTime, Data.InitTime) * ratio

        CountMaximum = If(_TimerData.IsMusic, Math.Min(mt, UpperLimitTime), mt)
        IsExtending = False
    End Sub

    '----- 通常タイマーラベル -----
    Public Sub TimerReflesh()
        LabelText = _TimerData.Descript
        ' The Advance style shows both the count and the maximum. Other styles show only the
        ' seconds left.
        CountText = If(View <> TimerStyle.Advance, CountValue & "秒", "残り " & CountValue & " 秒 / " & CountMaximum & " 秒")
    End Sub
    '#End Region

    '----- 楽譜 -----
    '#Region "楽譜"
    '----- 楽譜変更 -----
    Private Sub TimerDataChanged()
        If _TimerData Is Nothing Then Return

        Dim icons() As PictureBox = {PictureBox1, PictureBox2, PictureBox3, PictureBox4}
        ' Each character of Music picks the icon at the same position. '-' and unknown characters
        ' leave that slot empty.
        Dim notes As Char() = _TimerData.Music.ToCharArray()

        For i As Integer = 0 To notes.Length - 1
            Select Case notes(i)
                Case "r"c
                    icons(i).Image = My.Resources.r
                Case "b"c
                    icons(i).Image = My.Resources.b
                Case "g"c
                    icons(i).Image = My.Resources.g
                Case "p"c
                    icons(i).Image = My.Resources.p
                Case "a"c
                    icons(i).Image = My.Resources.a
                Case "y"c
                    icons(i).Image = My.Resources.y
                Case "w"c
                    icons(i).Image = My.Resources.w
                Case "c"c
                    icons(i).Image = My.Resources.c
                Case "o"c
                    icons(i).Image = My.Resources.o
                Case "-"c
                    icons(i).Image = Nothing
                Case Else
                    icons(i).Image = Nothing
            End Select
        Next

        ' Slots beyond the end of the note string are cleared, so a shorter score does not keep
        ' icons from the previous one.
        For i As Integer = notes.Length To icons.Length - 1
            icons(i).Image = Nothing
        Next

        ' The hot-key label is refreshed from the start key here. Because of this, any change of
        ' Data updates it.
        HotKeyText = New HotKeyMap().GetModifiedString(_TimerData.StartKey)

    End Sub
    '#End Region

    '========================================================================================================================================
    '[     オーバーライド        ]
    '========================================================================================================================================
    '#Region "オーバーライド"

    '----- 表示スタイルの変更 -----
    Protected Overrides Sub OnViewChanged(ByVal value As TimerStyle)
        Dim icons() As PictureBox = {PictureBox1, PictureBox2, PictureBox3, PictureBox4}

        ' Simple is a single 18-pixel row with the note icons and hot-key label hidden. Advance is
        ' a 48-pixel, three-row layout that shows them. Other styles change no layout and only
        ' redraw the text.
        If value = TimerStyle.Simple Then
            NameLable.Location = New Point(1, 4)
            NameLable.Size = New Size(0, 12)
            TimerProgress.Location = New Point(83, 3)
            TimerProgress.Size = New Size(117, 12)
            TimerLable.Location = New Point(206, 4)
            TimerLable.Size = New Size(35, 12)

            Me.Size = New Size(255, 18)

            For Each ctrl In icons
                ctrl.Visible = False
            Next
            HotKeyLabel.Visible = False

        ElseIf value = TimerStyle.Advance Then
            NameLable.Location = New Point(1, 7)
            NameLable.Size = New Size(0, 12)
            TimerProgress.Location = New Point(3, 19)
            TimerProgress.Size = New Size(229, 12)
            TimerLable.Location = New Point(1, 34)
            TimerLable.Size = New Size(118, 11)
            Me.Size = New Size(255, 48)

            For Each ctrl In icons
                ctrl.Visible = True
            Next
            HotKeyLabel.Visible = True
        End If
        TimerReflesh()
    End Sub
    '#End Region


    '========================================================================================================================================
    '[     性能               ]
    '========================================================================================================================================
    '#Region "その他"
    Private Property HotKeyText() As String
        Get
            Return HotKeyLabel.Text
        End Get
        Set(ByVal value As String)
            HotKeyLabel.Text = value
        End Set
    End Property
    '----- ビープ音 -----
    Private Sub PlayBeep()
        Dim f As String = _TimerData.AlertFileName
        Dim IsUseFile As Boolean = _TimerData.UseAlertFile

        ' The sound file is used only when the setting asks for it and the path names an existing
        ' file. If playback throws, the plain Beep is used instead.
        Dim IsExist As Boolean = If(f.Equals("") OrElse (Not New System.IO.FileInfo(f).Exists), False, True)

        If IsUseFile AndAlso IsExist Then
            Try
                My.Computer.Audio.Play(_TimerData.AlertFileName)
            Catch ex As Exception
                Beep()
            End Try

        Else
            Beep()
        End If
    End Sub

    '------ ラベルクリック イベント ----------
    Private Sub ShowMusicSelectDialog(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LabelClick

        ' The cast holds because LabelClick is raised with Me as the sender.
        Dim tp = DirectCast(sender, FlueteTimerPanel)

        ' Settings cannot be changed while the count is running.
        If tp.Enabled Then Return
        'キーイベントフックを無視する
        FormControler.CanKeyHook = False
        Dim f As New SelectDialog
        f.SelectData = tp.Data
        f.DataFilePath = FormControler.ConfigPath
        f.TimerKeys = FormControler.GetTimerTable()

        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then


            ' The old and new keys are captured before the new data is applied, so the
            ' registrations can be moved from old to new afterwards.
            Dim bHotKey = New InputValue(tp.Data.StartKey)
            Dim aHotKey = New InputValue(f.SelectData.StartKey)

            Dim bHotKey2 As InputValue = If(tp.Data.StopKey Is Nothing, Nothing, New InputValue(tp.Data.StopKey))
            Dim aHotKey2 As InputValue = If(f.SelectData.StopKey Is Nothing, Nothing, New InputValue(f.SelectData.StopKey))

            'データの適用
            tp.Data = f.SelectData

            'ホットキーの登録
            '開始ホットキーとその他キーの判定α
            If Not bHotKey.Equals(aHotKey) Then
                ' If the new start key cannot take over from the old one, the old key is written
                ' back into the data and a message names the key that is in use.
                If Not FormControler.SwapHotKey(bHotKey, aHotKey) Then
                    '開始ホットキーの変更のみで失敗した場合エラーメッセージ
                    tp.Data.StartKey = bHotKey
                    MsgBox(String.Format("'{0}'は使用中です", aHotKey.GetModifiedKeyString()))
                End If
            End If

            '開始ホットキー以外のキー判定β
            If (Not bHotKey2 Is Nothing AndAlso aHotKey2 Is Nothing) OrElse
               (bHotKey2 Is Nothing AndAlso Not aHotKey2 Is Nothing) OrElse
               (Not bHotKey2 Is Nothing AndAlso Not aHotKey2 Is Nothing AndAlso Not bHotKey2.Equals(aHotKey2)) Then


                ' The stop key is optional. A newly added key is registered, a removed one is
                ' unregistered, and a changed one is swapped, with the same write-back on failure
                ' as the start key.
                If bHotKey2 Is Nothing Then : FormControler.AddHotKey(aHotKey2, Me)
                ElseIf aHotKey2 Is Nothing Then : FormControler.RemoveHotKey(bHotKey2)
                Else
                    If Not FormControler.SwapHotKey(bHotKey2, aHotKey2) Then
                        ' ホットキーの変更に失敗した場合エラーメッセージ
                        tp.Data.StopKey = bHotKey2
                        MsgBox(String.Format("'{0}'は使用中です", aHotKey2.GetModifiedKeyString()))
                    End If
                End If

            End If

            tp.TimerReflesh()
        End If

        'キーイベントフック解除
        FormControler.CanKeyHook = True
        f.Dispose()

    End Sub

    Private Sub Label_Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameLable.Click
        ' The panel, not the label, is passed as the sender so handlers can reach its Data.
        RaiseEvent LabelClick(Me, e)
    End Sub

    Private Sub HotKeyLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HotKeyLabel.Click
        RaiseEvent HotKeyLabelClick(Me, e)
    End Sub

    Private Sub _MemberMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TimerProgress.MouseDown, TimerLable.MouseDown, HotKeyLabel.MouseDown, PictureBox1.MouseDown, PictureBox2.MouseDown, PictureBox3.MouseDown, PictureBox4.MouseDown
        ' A child control's coordinates are shifted by its position to give panel coordinates. A
        ' press at (5,2) on the bar placed at (83,3) reaches the panel as (88,5).
        Dim v As New MouseEventArgs(e.Button, e.Clicks, sender.Left + e.X, sender.Top + e.Y, e.Delta)
        OnMouseDown(v)
    End Sub
    Private Sub _MemberMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TimerProgress.MouseMove, TimerLable.MouseMove, HotKeyLabel.MouseMove, PictureBox1.MouseMove, PictureBox2.MouseMove, PictureBox3.MouseMove, PictureBox4.MouseMove
        Dim v As New MouseEventArgs(e.Button, e.Clicks, sender.Left + e.X, sender.Top + e.Y, e.Delta)
        Me.OnMouseMove(v)
    End Sub
    '#End Region

End Class
