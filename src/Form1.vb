Imports System.IO
Imports System.Runtime.InteropServices
Imports HongliangSoft.Utilities.Gui

Public Class Form1
    Private Const ApplicationName As String = "笛たいまー"

    Private titleHeight As Integer

    Private timerTable As Dictionary(Of InputValue, IExecutable)
    Private timerList As List(Of TimerPanel)

    Private KeysMap As List(Of Windows.Forms.Keys)
    Private IsSpecialButtonDown As Boolean
    Private hkm As HotKeyMap
    Private mousePoint As Point
    Private NowOpacity As Object
    Private LastPosition As Point


    Private kf As HongliangSoft.Utilities.Gui.KeyboardHook

    Private Config As FluteTimerConfig
    Private Data As ConfigData
    Private IsKeyHookStop As Boolean
    Private DragImageList As ImageList

    Private TimerMargin As Integer
    Private Const ConfigName As String = "mhfft.cfg"
    Private ConfigPath As Object
    Private Const FavoriteExtention As String = "fav"
    Private FavoritePath As Object

    Private DefaultFavoriteFileName As Object

    Private fc As FormControler

    Private WithEvents jsw As JoystickUtils.JoystickWatcher

    Public Sub New()
        InitializeComponent()
        timerTable = New Dictionary(Of InputValue, IExecutable)
        timerList = New List(Of TimerPanel)
        KeysMap = New List(Of Windows.Forms.Keys)
        DragImageList = New ImageList
        fc = New FormControler(Me)
        ' 設定ファイルとお気に入りはプログラムのフォルダに置く
        ConfigPath = My.Application.Info.DirectoryPath
        FavoritePath = Path.Combine(ConfigPath, "favorite")
        DefaultFavoriteFileName = "default.fav"
    End Sub

    ''' <summary>
    ''' A missing or unreadable file falls back to defaults. Every load exception is swallowed.
    ''' </summary>
    Private Function LoadConfig(ByVal path As String, ByVal name As String)
        Dim conf As FluteTimerConfig
        If New FileInfo(path & "\" & name).Exists Then
            Try
                conf = FluteTimerConfig.LoadFromFile(path & "\" & name)
            Catch ex As Exception
                conf = FluteTimerConfig.CreateInstance
            End Try
        Else
            conf = FluteTimerConfig.CreateInstance
        End If
        Return conf
    End Function

    ''' <summary>
    ''' Same fallback as LoadConfig: a missing or unreadable file gives an empty ConfigData.
    ''' </summary>
    Private Function LoadData(ByVal path As String, ByVal name As String) As ConfigData
        Dim conf As ConfigData
        If New FileInfo(path & "\" & name).Exists Then
            Try
                conf = ConfigData.LoadFromFile(path & "\" & name)
            Catch ex As Exception
                conf = New ConfigData
            End Try
        Else
            conf = New ConfigData
        End If
        Return conf
    End Function

    <StructLayout(LayoutKind.Sequential)> _
    Public Structure RECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure

    <DllImport("user32.dll", CharSet:=CharSet.Auto, ExactSpelling:=True)> _
    Private Shared Function AdjustWindowRectEx(ByRef lpRect As RECT, ByVal dwStyle As Integer, ByVal bMenu As Boolean, ByVal dwExStyle As Integer) As Boolean
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto)> _
    Private Shared Function GetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As IntPtr
    End Function
    Private Const GWL_EXSTYLE = (-20)
    Private Const GWL_STYLE = (-16)
    Private Const GWL_WNDPROC = (-4)
    Private Const GWL_HINSTANCE = (-6)
    Private Const GWL_HWNDPARENT = (-8)
    Private Const GWL_ID = (-12)
    Private Const GWL_USERDATA = (-21)

    Private Function GetTitleBarHeight(ByVal hWnd As IntPtr) As Integer
        Dim lpRect As RECT
        lpRect.left = 0
        lpRect.top = 0
        lpRect.right = 0
        lpRect.bottom = 0

        AdjustWindowRectEx(lpRect, GetWindowLong(hWnd, GWL_STYLE), False _
        , GetWindowLong(hWnd, GWL_EXSTYLE))
        ' AdjustWindowRectEx grows the empty rectangle by the frame, making left and top negative.
        ' Height minus half the width removes one side border. With -3/-22/3/3 this gives 25-3=22.
        Return (lpRect.bottom - lpRect.top - ((lpRect.right - lpRect.left) / 2))

    End Function
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        kf = New HongliangSoft.Utilities.Gui.KeyboardHook
        AddHandler kf.KeyboardHooked, AddressOf Key_Event

        jsw = New JoystickUtils.JoystickWatcher(Me.Handle)
        AddHandler jsw.ButtonPushed, AddressOf ButtonPush_Event
        AddHandler jsw.ButtonReleased, AddressOf ButtonRelease_Event

        jsw.Start()

        titleHeight = GetTitleBarHeight(Me.Handle)

        Dim info As New DirectoryInfo(FavoritePath)
        If Not info.Exists Then
            ' The favourites folder must exist before the menu lists it, because
            ' Directory.GetFiles throws on a missing folder.
            MkDir(FavoritePath)
        End If

        Config = LoadConfig(ConfigPath, ConfigName)
        ' -1 in both fields means no saved position, and the default placement is kept.
        If Config.Top <> -1 OrElse Config.Left <> -1 Then
            Me.Location = New Point(Config.Left, Config.Top)
        End If
        LastPosition = Me.Location
        ' Cleared so that no favourite appears loaded at startup. The working layout comes from
        ' the default file under ConfigPath, not the favourites folder.
        Config.LastDataName = ""
        Data = LoadData(ConfigPath, DefaultFavoriteFileName)
        ' Buttonとタイマの処理を結びつける
        Dim fp As FunctionPanel

        fp = New FunctionPanel()
        AddHandler fp.DoExecute, AddressOf Timer_Stop
        ' Dictionary.Add throws on a duplicate key. AllStopKey and ChangeViewKey must differ from
        ' each other and from every key of the loaded panels, which InitPanel adds next.
        timerTable.Add(Config.AllStopKey, fp)

        fp = New FunctionPanel()
        AddHandler fp.DoExecute, AddressOf ChangeView
        timerTable.Add(Config.ChangeViewKey, fp)
        InitPanel(Config, Data)

    End Sub

    Private Sub Form1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Called after Load so the states restored by InitPanel into the menu check marks are
        ' applied to the window. Each handler also writes its state back into Config.
        MenuOpacity_Click(Me, Nothing)
        MenuTransparent_Click(Me, Nothing)
    End Sub

    Private Sub InitPanel(ByVal config As FluteTimerConfig, ByVal data As ConfigData)
        'メニュー系押し込まれた状態を初期化
        MenuFluteMaster.Checked = config.IsFluteMaster
        MenuFeature.Checked = config.IsFeature
        MenuPlayBeep.Checked = config.IsPlayedBeep
        MenuTopMost.Checked = config.IsTopMost
        Me.TopMost = config.IsTopMost
        MenuOpacity.Checked = config.IsOpacity
        MenuTransparent.Checked = config.IsTransparent
        MenuAutoHide.Checked = config.IsAutoHide
        Dim tData As TimerData() = data.Datas

        For i As Integer = 0 To tData.Length - 1
            AddTimerPanel(tData(i))
        Next
        RelocateTimer()

    End Sub

    Private Sub TimerPanel_ClickFunction(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tp As TimerPanel = sender
        If tp.FunctionType = TimerPanel.FunctionButtonType.AddButton Then
            AddFluetePanel()
        ElseIf tp.FunctionType = TimerPanel.FunctionButtonType.CloseButton Then
            RemoveTimerPanel(sender, e)
        End If

    End Sub

    Private Sub MenuFluete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFluete.Click
        AddFluetePanel()
    End Sub

    Private Sub MenuAilment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAilment.Click
        AddAilmentPanel()
    End Sub

    Private Sub MenuCount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCount.Click
        AddCountPanel()
    End Sub

    Private Sub AddFluetePanel()
        Dim key As InputValue = GetNextHotKeys()
        ' When F1 to F12 without modifiers are all taken, GetNextHotKeys returns Unknown and
        ' nothing is added.
        If Not key.Equals(InputValue.Unknown) Then
            Dim data As New FlueteData("未設定", 0, 0, 0)
            data.StartKey = key
            data.StopKey = Nothing
            data.UseAlertFile = Config.DefaultUseAlertFile
            data.AlertFileName = Config.DefaultAlertFileName
            AddPanel(data)
        End If
    End Sub

    Private Sub AddAilmentPanel()
        Dim key As InputValue = GetNextHotKeys()
        If Not key.Equals(InputValue.Unknown) Then
            Dim data As TimerData = New AilmentsData
            data.StartKey = key
            data.StopKey = Nothing
            AddPanel(data)
        End If
    End Sub

    Private Sub AddCountPanel()
        Dim key As InputValue = GetNextHotKeys()
        If Not key.Equals(InputValue.Unknown) Then
            Dim data As TimerData = New CountData("未設定", 0, 0, "")
            data.StartKey = key
            data.StopKey = Nothing
            AddPanel(data)
        End If
    End Sub

    Private Sub AddPanel(ByVal td As TimerData)
        AddTimerPanel(td)
        RelocateTimer()
    End Sub

    Private Sub AddTimerPanel(ByVal td As TimerData)
        Dim tp As TimerPanel = td.GetPanel
        tp.FormControler = GetFormControler()
        tp.FunctionMenuStrip = FunctionContextMenuStrip
        tp.IsPlayedBeep = Config.IsPlayedBeep
        tp.View = Config.ViewMode
        tp.Interval = Config.Interval
        ' Paramの調整
        AddHandler tp.FunctionClick, AddressOf TimerPanel_ClickFunction
        AddHandler tp.MouseDown, AddressOf TimerPanel_MouseDown
        AddHandler tp.MouseMove, AddressOf Form1_MouseMove
        AddHandler tp.MouseUp, AddressOf TimerPanel_MouseUp

        AddHandler tp.QueryContinueDrag, AddressOf TimerPanel_QueryContinueDrag
        AddHandler tp.DragOver, AddressOf TimerPanel_DragOver
        AddHandler tp.DragDrop, AddressOf TimerPanel_DragDrop

        If TypeOf td Is FlueteData Then
            Dim flutePanel As FlueteTimerPanel = tp
            flutePanel.IsFluteMaseter = Config.IsFluteMaster
            flutePanel.IsFeature = Config.IsFeature
        End If
        For Each key As InputValue In td.InvokeKeys
            If key Is Nothing Then
                Continue For
            End If
            ' A key already in the table makes Add throw, so a layout whose keys clash with the
            ' fixed function keys or with each other cannot be loaded. Nothing keys, such as an
            ' unset StopKey, are skipped.
            timerTable.Add(key, tp)
        Next
        timerList.Add(tp)
        Me.Controls.Add(tp)
    End Sub

    Private Sub RemoveAllTimerPanel()
        '削除エラーを防ぐための処置
        Dim removeList As List(Of TimerPanel) = New List(Of TimerPanel)(timerList)
        For Each tp As TimerPanel In removeList
            RemoveTimerPanel(tp, Nothing)
        Next
        removeList.Clear()
        removeList = Nothing
    End Sub

    Private Sub RemoveTimerPanel(ByVal sender As Object, ByVal e As System.EventArgs)
        '全てのKeyを破棄
        Dim td As TimerPanel = sender
        Dim tm As ITimer = TryCast(td, ITimer)
        ' A running timer is never removed. The close request is ignored until the timer is
        ' stopped.
        If Not tm Is Nothing AndAlso tm.Enabled Then
            Exit Sub
        End If
        'イベントの発生したオブジェクトより後ろを一つ上にずらす
        Dim removedIndex As Integer = timerList.LastIndexOf(td)
        ' Panels after the removed one move up by its height plus the margin, and the form shrinks
        ' by the same amount.
        For i As Integer = removedIndex + 1 To timerList.Count - 1
            Dim tp As TimerPanel = timerList(i)
            tp.Top = tp.Top - (td.Height + TimerMargin)
        Next
        Me.Controls.Remove(td)

        Me.Height = Me.Height - (td.Height + TimerMargin)
        For Each key As InputValue In td.GetData.InvokeKeys
            If key Is Nothing Then
                Continue For
            End If
            timerTable.Remove(key)
        Next
        timerList.Remove(td)

        td.Dispose()
    End Sub

    Private Sub RelocateTimer()
        Dim tp As TimerPanel

        ' Needs at least one panel, because timerList(0) throws on an empty list. The first panel
        ' gets the add button and every later one a close button.
        tp = timerList(0)
        tp.Location = New Point(Me.Padding.Left + 0, Me.Padding.Top)
        tp.FunctionType = TimerPanel.FunctionButtonType.AddButton
        For i As Integer = 1 To timerList.Count - 1
            tp = timerList(i)
            Dim t As TimerPanel = timerList(i - 1)
            ' Panels stack downward from the padding corner. With padding 3, panels 50 high and
            ' margin 0, the second sits at y=53 and the client height becomes 53+50+3=106.
            tp.Location = New Point(t.Left, t.Top + t.Height + TimerMargin)
            tp.FunctionType = TimerPanel.FunctionButtonType.CloseButton
        Next

        tp = timerList(timerList.Count - 1)
        Me.ClientSize = New Size(Me.ClientSize.Width, tp.Top + tp.Height + Me.Padding.Bottom)
    End Sub

    Private Function GetNextHotKeys() As InputValue
        For i As Windows.Forms.Keys = Windows.Forms.Keys.F1 To Windows.Forms.Keys.F12
            Dim key As New InputValue(i, Nothing)
            If Not timerTable.ContainsKey(key) Then
                Return key
            End If
        Next
        Return InputValue.Unknown
    End Function

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        kf.Dispose()
        jsw.Stop()
        jsw.Dispose()

        ' LastPosition is saved instead of Location, because Form1_Move updates it only in the
        ' Normal state, so a minimized position is never stored.
        Config.Top = LastPosition.Y
        Config.Left = LastPosition.X
        SaveConfig(ConfigPath, ConfigName)

        SaveData(ConfigPath, DefaultFavoriteFileName)

    End Sub

    Private Sub Form1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        If Me.WindowState = FormWindowState.Normal Then
            LastPosition = Me.Location
        End If
    End Sub

    Private Sub SaveConfig(ByVal path As String, ByVal fileName As String)
        Config.SaveToFile(IO.Path.Combine(path, fileName))
    End Sub

    Private Sub SaveData(ByVal path As String, ByVal fileName As String)
        SaveData(IO.Path.Combine(path, fileName))
    End Sub

    Private Sub SaveData(ByVal fileName As String)
        Dim cnt As Integer = timerList.Count
        ' With no panels this makes an empty array, since the upper bound is -1.
        Dim datas(cnt - 1) As TimerData
        For i As Integer = 0 To cnt - 1
            datas(i) = timerList(i).GetData
        Next
        Data.Datas = datas
        Data.SaveToFile(fileName)
    End Sub

    Private Sub Timer_Event(ByVal key As InputValue)
        ' The indexer throws KeyNotFoundException. Both callers check ContainsKey first.
        Dim et As IExecutable = timerTable(key)
        et.Execute(key)
    End Sub

    Private Sub Timer_Stop()
        For Each tp As TimerPanel In timerList
            Dim di As ITimer = TryCast(tp, ITimer)
            If Not di Is Nothing Then
                di.Stop()
            End If
        Next
    End Sub

    Public Sub Key_Event(ByVal sender As Object, ByVal e As KeyboardHookedEventArgs)

        ' Ctrl, Shift and Alt are only recorded in KeysMap and never dispatched as hotkeys. The
        ' Contains check keeps repeated key-down events from adding duplicates.
        If e.KeyCode = Windows.Forms.Keys.LControlKey OrElse _
                e.KeyCode = Windows.Forms.Keys.RControlKey OrElse _
                e.KeyCode = Windows.Forms.Keys.LShiftKey OrElse _
                e.KeyCode = Windows.Forms.Keys.RShiftKey OrElse _
                e.KeyCode = Windows.Forms.Keys.LMenu OrElse _
                e.KeyCode = Windows.Forms.Keys.RMenu Then
            Select Case e.UpDown
                Case KeyboardUpDown.UpKeyUp
                    KeysMap.Remove(e.KeyCode)
                    Exit Sub
                Case KeyboardUpDown.DownKeyDown
                    If KeysMap.Contains(e.KeyCode) Then
                        Exit Sub
                    End If
                    KeysMap.Add(e.KeyCode)
                    Exit Sub
                Case Else
                    Exit Sub
            End Select
        End If
        Dim hotKeys As InputValue
        ' Only key-down dispatches. Hotkeys are ignored while the window is minimized or while a
        ' menu or dialog has set IsKeyHookStop.
        If e.UpDown = KeyboardUpDown.UpKeyUp Then
            Exit Sub
        End If
        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
        If IsKeyHookStop Then
            Exit Sub
        End If
        hotKeys = New InputValue(e.KeyCode, Nothing)
        With hotKeys
            .IsShiftDown = IsShiftDown()
            .IsAltDown = IsAltDown()
            .IsCtrlDown = IsControlDown()
            .IsSpecialDown = IsSpecialDown
        End With
        If timerTable.ContainsKey(hotKeys) Then
            Timer_Event(hotKeys)
        End If

    End Sub

    Public Sub ButtonPush_Event(ByVal sender As Object, ByVal e As JoystickUtils.ButtonEventArgs)
        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
        If IsKeyHookStop Then
            Exit Sub
        End If
        Dim hotkeys As New InputValue(e.Button, Nothing)
        ' The configured special button works as a modifier. It sets a flag instead of
        ' dispatching.
        If hotkeys.Equals(Config.SpecialKey) Then
            IsSpecialButtonDown = True
            Exit Sub
        End If

        With hotkeys
            .IsShiftDown = IsShiftDown()
            .IsAltDown = IsAltDown()
            .IsCtrlDown = IsControlDown()
            .IsSpecialDown = IsSpecialDown()
        End With

        If timerTable.ContainsKey(hotkeys) Then
            Timer_Event(hotkeys)
        End If

    End Sub

    Public Sub ButtonRelease_Event(ByVal sender As Object, ByVal e As JoystickUtils.ButtonEventArgs)
        If IsKeyHookStop Then
            Exit Sub
        End If
        Dim hotkeys As New InputValue(e.Button, Nothing)
        ' A release clears the flag even while the window is minimized, because this handler does
        ' not check WindowState.
        If hotkeys.Equals(Config.SpecialKey) Then
            IsSpecialButtonDown = False
        End If
    End Sub

    Private Sub ShowOptionDialog()
        Me.IsKeyHookStop = True
        Dim top As Boolean = Me.TopMost
        ' TopMost is dropped while the dialog is open and restored afterwards, whatever the
        ' result.
        Me.TopMost = False
        Dim od As New OptionDialog()
        ' The dialog edits a clone, so Cancel leaves Config untouched.
        od.Config = Config.Clone

        If od.ShowDialog = Windows.Forms.DialogResult.OK Then
            '変更された場合の処理を書く
            If Not Config.ChangeViewKey.Equals(od.Config.ChangeViewKey) Then
                ' On a clash the old key stays both registered and in Config, and only a message
                ' is shown.
                If SwapHotKey(Config.ChangeViewKey, od.Config.ChangeViewKey) Then
                    Config.ChangeViewKey = od.Config.ChangeViewKey
                Else
                    MsgBox(String.Format("'{0}'は使用中です", od.Config.ChangeViewKey.GetModifiedKeyString()))
                End If
            End If
            If Not Config.AllStopKey.Equals(od.Config.AllStopKey) Then
                If SwapHotKey(Config.AllStopKey, od.Config.AllStopKey) Then
                    Config.AllStopKey = od.Config.AllStopKey
                Else
                    MsgBox(String.Format("'{0}'は使用中です", od.Config.AllStopKey.GetModifiedKeyString()))
                End If
            End If
            ' Panel intervals are pushed out only when the interval or the custom flag actually
            ' changed.
            If Not Config.UseCustomInterval.Equals(od.Config.UseCustomInterval) _
            OrElse od.Config.Interval <> Config.Interval Then
                Config.UseCustomInterval = od.Config.UseCustomInterval
                Config.Interval = od.Config.Interval
                For Each tp As TimerPanel In timerList
                    tp.Interval = Config.Interval
                Next
            End If
            Config.DefaultAlertFileName = od.Config.DefaultAlertFileName
            Config.DefaultUseAlertFile = od.Config.DefaultUseAlertFile
            Config.SpecialKey = od.Config.SpecialKey
        End If
        Me.TopMost = top
        Me.IsKeyHookStop = False
        od.Dispose()
    End Sub

    Private Function GetFormControler() As IFormControler
        Return fc
    End Function

    Private Sub MenuTopMost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTopMost.Click
        ' This toggles the window rather than reading Checked. It relies on InitPanel having set
        ' both to the same value.
        Me.TopMost = Not Me.TopMost
        Config.IsTopMost = Me.TopMost
    End Sub

    Private Sub MenuPlayBeep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPlayBeep.Click
        'オプション変更時の反映
        Dim b As Boolean = MenuPlayBeep.Checked
        For Each ctrl As TimerPanel In timerList
            Dim ft As FlueteTimerPanel = TryCast(ctrl, FlueteTimerPanel)
            If Not ft Is Nothing Then
                ft.IsPlayedBeep = b
            End If
        Next
        Config.IsPlayedBeep = b
    End Sub

    Private Sub MenuFluteMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFluteMaster.Click
        'オプション変更時の反映
        Dim b As Boolean = MenuFluteMaster.Checked
        For Each ctrl As TimerPanel In timerList
            Dim ft As FlueteTimerPanel = TryCast(ctrl, FlueteTimerPanel)
            If Not ft Is Nothing Then
                ft.IsFluteMaseter = b
            End If
        Next
        Config.IsFluteMaster = b
    End Sub

    Private Sub MenuFeature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFeature.Click
        'オプション変更時の反映
        Dim b As Boolean = MenuFeature.Checked
        For Each ctrl As TimerPanel In timerList
            Dim ft As FlueteTimerPanel = TryCast(ctrl, FlueteTimerPanel)
            If Not ft Is Nothing Then
                ft.IsFeature = b
            End If
        Next
        Config.IsFeature = b
    End Sub

    Private Sub ChangeView()
        ' Only Advance and Simple swap. Any other style is reapplied unchanged. The relayout
        ' follows because panel heights may change with the view.
        Dim now As TimerPanel.TimerStyle = Config.ViewMode
        If now = TimerPanel.TimerStyle.Advance Then
            now = TimerPanel.TimerStyle.Simple
        ElseIf now = TimerPanel.TimerStyle.Simple Then
            now = TimerPanel.TimerStyle.Advance
        End If
        For Each tp As TimerPanel In timerList
            tp.View = now
        Next
        RelocateTimer()
        Config.ViewMode = now
    End Sub

    ''' <summary>
    ''' Returns False and changes nothing if oldKey is not registered or newKey is already taken.
    ''' Otherwise the same handler moves to the new key.
    ''' </summary>
    Private Function SwapHotKey(ByVal oldKey As InputValue, ByVal newKey As InputValue) As Boolean
        Dim tp As IExecutable
        Try
            tp = timerTable(oldKey)
        Catch
            Return False
        End Try
        If timerTable.ContainsKey(newKey) Then
            Return False
        End If
        timerTable.Remove(oldKey)
        timerTable.Add(newKey, tp)
        Return True
    End Function


    Private Function GetKeyFromValue(ByVal o As Object) As InputValue
        For Each key As InputValue In timerTable.Keys
            Dim v As Object = timerTable.Item(key)
            If v.Equals(o) Then
                Return key
            End If
        Next
        Return InputValue.Unknown
    End Function

    '透過ウインドウのモードか?枠を表示した状態で保存している
    Private Sub MenuTransparent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTransparent.Click
        ' Borderless, with BackColor as the transparency key, so only the panels stay visible.
        ' Nothing passed as a Color is Color.Empty, which turns the key off.
        If MenuTransparent.Checked Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            ChangeTransparencyKey(Me.BackColor)
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
            ChangeTransparencyKey(Nothing)
        End If
        Config.IsTransparent = MenuTransparent.Checked
    End Sub

    Private Sub MenuOpacity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuOpacity.Click
        If MenuOpacity.Checked Then
            ChangeOpacity(0.45)
        Else
            ChangeOpacity(1)
        End If
        Config.IsOpacity = MenuOpacity.Checked
    End Sub

    Private Sub ChangeOpacity(ByVal opt As Double)
        Me.Opacity = opt
    End Sub

    Private Sub ChangeTransparencyKey(ByVal c As Color)
        Me.TransparencyKey = c
    End Sub

    Private Sub ContextMenuStrip1_Opened(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.Opened
        ' Hotkeys are off while the menu is open. While any flute panel reports Enabled, the flute
        ' master, feature and option items are disabled.
        IsKeyHookStop = True
        Dim td As FlueteTimerPanel
        For Each tp As TimerPanel In timerList
            td = TryCast(tp, FlueteTimerPanel)
            If Not td Is Nothing AndAlso td.Enabled Then
                MenuFluteMaster.Enabled = False
                MenuFeature.Enabled = False
                MenuOption.Enabled = False
                Exit Sub
            End If
        Next
        MenuFluteMaster.Enabled = True
        MenuFeature.Enabled = True
        MenuOption.Enabled = True
    End Sub

    Private Sub ContextMenuStrip1_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuStrip1.Closed
        IsKeyHookStop = False
    End Sub

    ''' <summary>
    ''' The target index is taken before the source is removed. In [A,B,C], dropping A on C gives
    ''' [B,C,A], and dropping C on A gives [C,A,B].
    ''' </summary>
    Private Sub MovePanel(ByVal toIdx As Integer, ByVal tp As TimerPanel)
        timerList.Remove(tp)
        timerList.Insert(toIdx, tp)
    End Sub

#Region "非同期キー制御の管理クラス"
    Private Function IsShiftDown() As Boolean
        If KeysMap.Contains(Windows.Forms.Keys.LShiftKey) OrElse KeysMap.Contains(Windows.Forms.Keys.RShiftKey) Then
            Return True
        End If
        Return False
    End Function

    Private Function IsControlDown() As Boolean
        If KeysMap.Contains(Windows.Forms.Keys.LControlKey) OrElse KeysMap.Contains(Windows.Forms.Keys.RControlKey) Then
            Return True
        End If
        Return False
    End Function

    Private Function IsAltDown() As Boolean
        If KeysMap.Contains(Windows.Forms.Keys.LMenu) OrElse KeysMap.Contains(Windows.Forms.Keys.RMenu) Then
            Return True
        End If
        Return False
    End Function

    Private Function IsSpecialDown() As Boolean
        Return IsSpecialButtonDown
    End Function
#End Region

#Region "移動関連"
    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' The Opacity <> 0 test stops a second move from overwriting the saved opacity with 0.
        ' Holding Shift keeps the window visible.
        If Me.Opacity <> 0 AndAlso Config.IsAutoHide AndAlso Not IsShiftDown() Then
            NowOpacity = Me.Opacity
            Me.Opacity = 0
            Timer1.Enabled = True
        End If
        ' With no title bar in transparent mode, holding any mouse button drags the form by the
        ' cursor's offset from mousePoint. Otherwise a panel's move may start a panel reorder.
        If Config.IsTransparent AndAlso e.Button <> 0 Then
            Me.Left += (e.X - mousePoint.X)
            Me.Top += (e.Y - mousePoint.Y)
        ElseIf TypeOf sender Is TimerPanel Then
            TimerPanel_MouseMove(sender, e)
        End If

    End Sub

    Private Sub TimerPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' パネルの上で押した位置。パネルのドラッグと枠なしウインドウの移動に使う
        mousePoint = e.Location
    End Sub

    Private Sub TimerPanel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        mousePoint = Point.Empty
    End Sub

    Private Sub TimerPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A drag starts only once the cursor leaves the system drag rectangle centred on the press
        ' point. With a 4x4 size and a press at (10,10), the box spans x 8 to 11, so x=12 starts
        ' the drag. Only a move with the left button held drags: the press point may stay set after a
        ' press on a panel's member, whose MouseUp is not passed on to the panel.
        If Not mousePoint.IsEmpty AndAlso e.Button = MouseButtons.Left Then
            ' If the mouse moves outside the rectangle, start the drag.
            Dim dragBoxFromMouseDown As Rectangle = New Rectangle(mousePoint.X - (SystemInformation.DragSize.Width / 2), mousePoint.Y - (SystemInformation.DragSize.Height / 2), SystemInformation.DragSize.Width, SystemInformation.DragSize.Height)
            If Not dragBoxFromMouseDown.Contains(e.X, e.Y) Then
                Dim tp As TimerPanel = sender
                DragImageList.Images.Clear()
                DragImageList.ImageSize = New Size(tp.Width, tp.Height)
                Dim dragImage As New Bitmap(tp.Width, tp.Height)

                tp.DrawToBitmap(dragImage, New Rectangle(0, 0, Me.Width, Me.Height))
                DragImageList.Images.Add(dragImage)
                If ImageList_BeginDrag(DragImageList.Handle, 0, e.X, e.Y) Then
                    ' The drag carries a list index, not the panel, so timerList must not be
                    ' reordered between drag start and drop.
                    Dim dragItem As TimerDragData = New TimerDragData(timerList.IndexOf(tp))
                    ' Cleared before the drag, whose loop may still pass mouse moves to this handler.
                    mousePoint = Point.Empty
                    tp.DoDragDrop(dragItem, DragDropEffects.Move)
                    ImageList_EndDrag()
                End If
                dragImage.Dispose()
                ' Cleared so that later moves with the button still down do not start a second
                ' drag.
                mousePoint = Point.Empty
            End If
        End If
    End Sub

    <DllImport("comctl32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Function ImageList_BeginDrag(ByVal himlTrack As IntPtr, ByVal iTrack As Integer, ByVal dxHotspot As Integer, ByVal dyHotspot As Integer) As Boolean
    End Function

    <DllImport("comctl32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Sub ImageList_EndDrag()
    End Sub

    <DllImport("comctl32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Function ImageList_DragMove(ByVal x As Integer, ByVal y As Integer) As Boolean
    End Function

    <DllImport("comctl32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Function ImageList_DragEnter(ByVal hwndLock As IntPtr, ByVal x As Integer, ByVal y As Integer) As Boolean
    End Function

    <DllImport("comctl32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Function ImageList_DragLeave(ByVal hwndLock As IntPtr) As Boolean
    End Function

    Private Sub TimerPanel_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs)
        ' Handles QueryContinueDrag
        Dim lastDragPoint As Point = Cursor.Position
        ' These offsets are from the window origin, matching the Me.Handle coordinates given to
        ' ImageList_DragEnter.
        Dim x As Integer = lastDragPoint.X - Me.Left
        Dim y As Integer = Cursor.Position.Y - Me.Top
        ImageList_DragMove(x, y)

        ' Bit 2 of KeyState is the right mouse button. Pressing it cancels the move.
        If (e.KeyState And 2) = 2 Then
            e.Action = DragAction.Cancel
        End If
    End Sub

    Private Sub TimerPanel_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Handles DragOver
        ImageList_DragEnter(Me.Handle, Cursor.Position.X - Me.Left, Cursor.Position.Y - Me.Top)
        If e.Data.GetDataPresent(GetType(TimerDragData)) Then
            If (e.AllowedEffect And DragDropEffects.Move) = DragDropEffects.Move Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TimerPanel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ImageList_DragLeave(Me.Handle)
        ' Handles DragDrop
        If e.Data.GetDataPresent(GetType(TimerDragData)) Then
            Dim target As TimerPanel = sender

            Dim tdd As TimerDragData = e.Data.GetData(GetType(TimerDragData))
            Dim [source] As TimerPanel = timerList(tdd.Index)
            ' If the drag node and drop node are equal, exit.
            If (target.Equals([source])) Then
                Exit Sub
            End If
            Dim idx As Integer = timerList.IndexOf(target)
            MovePanel(idx, [source])
            RelocateTimer()
        End If
    End Sub

#End Region


    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' お気に入り一覧を取得
        Me.MenuFavorite.DropDownItems.Clear()
        Dim cons() As String = IO.Directory.GetFiles(FavoritePath, "*." & FavoriteExtention)
        For Each fn As String In cons
            Dim msi As New ToolStripMenuItem(getNameWithoutExtention(New IO.FileInfo(fn).Name))
            ' The loaded favourite appears checked and disabled, so it cannot be reloaded over
            ' itself.
            If Not Config.LastDataName.Equals(msi.Text) Then
                msi.Checked = False
                AddHandler msi.Click, AddressOf Favorite_Click
                MenuFavorite.DropDown.Items.Add(msi)
            Else
                msi.Enabled = False
                msi.Checked = True
                MenuFavorite.DropDown.Items.Add(msi)
            End If
        Next
    End Sub

    Private Function getNameWithoutExtention(ByVal fileName As String) As String
        ' Assumes the name ends in the 4-character ".fav" suffix. A shorter name throws.
        Return fileName.Substring(0, fileName.Length - 4)
    End Function

    Private Sub Favorite_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim msi As ToolStripMenuItem = sender
        Dim fn As String = msi.Text & "." & FavoriteExtention
        Data = LoadData(FavoritePath, fn)
        Me.Visible = False
        ' Timer_Stop must come before RemoveAllTimerPanel, because RemoveTimerPanel leaves any
        ' panel whose timer is still running in place, and the old layout would then stay mixed
        ' with the new one.
        Timer_Stop()
        RemoveAllTimerPanel()
        InitPanel(Config, Data)
        Me.Visible = True
        Config.LastDataName = msi.Text
        Me.Text = ApplicationName & " - " & msi.Text
    End Sub

    Private Sub AddFavorite()
        Using sfd As New SaveFileDialog()
            sfd.Title = "お気に入りに名前をつけて保存"
            sfd.InitialDirectory = FavoritePath
            sfd.FileName = Config.LastDataName
            sfd.Filter = "お気に入り(*.fav)|*.fav"
            sfd.DefaultExt = FavoriteExtention
            sfd.RestoreDirectory = False
            sfd.CheckPathExists = True
            If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim fi As FileInfo = New FileInfo(sfd.FileName)
                Dim dirName As String = fi.Directory.FullName
                ' Saving is allowed only into FavoritePath, because the favourites menu lists only
                ' that folder.
                If Not dirName.Equals(New DirectoryInfo(FavoritePath).FullName) Then
                    MsgBox("保存するフォルダは変更しないでください", MsgBoxStyle.Exclamation, "えらー")
                    Exit Sub
                End If
                SaveData(sfd.FileName)
                Config.LastDataName = getNameWithoutExtention(New FileInfo(sfd.FileName).Name)
                Me.Text = ApplicationName & " - " & Config.LastDataName
            End If
        End Using
    End Sub

    Private Sub MenuOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOption.Click
        ShowOptionDialog()
    End Sub

    Private Sub MenuAutoHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAutoHide.Click
        Config.IsAutoHide = MenuAutoHide.Checked
    End Sub

    Private Sub MenuAddFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAddFavorite.Click
        AddFavorite()
    End Sub

    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        Me.Close()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base handler runs first so that m.Result already holds the hit-test code. 2 is
        ' HTCAPTION and 18 is HTBORDER, so auto-hide reacts only to the title bar and frame.
        MyBase.WndProc(m)
        Const WM_NCHITTEST As Integer = 132
        Const HTCLIENT = 1

        'NCMouseMove時に呼出
        If m.Msg = WM_NCHITTEST Then
            If Me.Opacity <> 0 AndAlso Config.IsAutoHide Then
                If m.Result = 2 OrElse m.Result = 18 Then
                    '非同期キーから取得する
                    If Not IsShiftDown() Then
                        NowOpacity = Me.Opacity
                        Me.Opacity = 0
                        Timer1.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Opacity comes back once the cursor leaves the window bounds (strict comparisons, so the
        ' edge counts as outside) or Shift is held while inside.
        If (Me.Top < Windows.Forms.Control.MousePosition.Y AndAlso Windows.Forms.Control.MousePosition.Y < Me.Bottom) AndAlso _
        (Me.Left < Windows.Forms.Control.MousePosition.X AndAlso Windows.Forms.Control.MousePosition.X < Me.Right) Then
            If IsShiftDown() Then
                Me.Opacity = NowOpacity
                Timer1.Enabled = False
            End If
        Else
            Me.Opacity = NowOpacity
            Timer1.Enabled = False
        End If
    End Sub

    Private Class FormControler
        Implements IFormControler

        Private _form As Form1
        Public Sub New(ByVal form As Windows.Forms.Form)
            _form = form
        End Sub

        Public Property CanKeyHook() As Boolean Implements IFormControler.CanKeyHook
            Get
                ' CanKeyHook is the inverse of the form's IsKeyHookStop flag.
                Return Not _form.IsKeyHookStop
            End Get
            Set(ByVal value As Boolean)
                _form.IsKeyHookStop = Not value
            End Set
        End Property

        Public Property TopMost() As Boolean Implements IFormControler.TopMost
            Get
                Return _form.TopMost
            End Get
            Set(ByVal value As Boolean)
                _form.TopMost = value
            End Set
        End Property

        Public Function GetTimerTable() As System.Collections.Generic.Dictionary(Of InputValue, IExecutable) Implements IFormControler.GetTimerTable
            ' Returns a shallow copy, so callers cannot add or remove entries in the form's table
            ' through it.
            Return New Dictionary(Of InputValue, IExecutable)(_form.timerTable)
        End Function

        Public ReadOnly Property ConfigPath() As String Implements IFormControler.ConfigPath
            Get
                Return _form.ConfigPath
            End Get
        End Property

        Public Function SwapHotKey(ByVal oldKey As InputValue, ByVal newKey As InputValue) As Boolean Implements IFormControler.SwapHotKey
            Return _form.SwapHotKey(oldKey, newKey)
        End Function

        Public Sub AddHotKey(ByVal key As InputValue, ByVal tp As TimerPanel) Implements IFormControler.AddHotKey
            ' Dictionary.Add throws if the key is already registered.
            _form.timerTable.Add(key, tp)
        End Sub

        Public Sub RemoveHotKey(ByVal key As InputValue) Implements IFormControler.RemoveHotKey
            _form.timerTable.Remove(key)
        End Sub

    End Class
End Class
