' A modal dialog for choosing one entry from a list loaded from data.csv, binding start and stop
' keys (a keyboard key or a joystick button), and setting timer and completion-sound options. The
' caller fills SelectData, DataFilePath and TimerKeys before showing it. Load reads data.csv and
' flute.csv, fills the type combo, reselects the stored entry and copies SelectData into the
' controls. OK checks the keys against TimerKeys, then replaces SelectData with a new FlueteData
' built from the selected row and the controls. The list is owner-drawn, with a row of coloured
' note icons built from each row's code.
Imports System.Windows
Imports System.ComponentModel
Imports System.IO

Public Class SelectDialog
    Public SelectData As FlueteData

    Public DataFilePath As String = "."
    ''' <summary>
    ''' Keys already bound elsewhere, looked up only to reject a new start or stop key that clashes.
    ''' Its values are never read here.
    ''' </summary>
    Public TimerKeys As New Dictionary(Of InputValue, IExecutable)

    ''' <summary>
    ''' Looked up in SetText to turn an InputValue into its display text.
    ''' </summary>
    Private hkm As New HotKeyMap

    ''' <summary>
    ''' Raw non-comment lines of data.csv. RefleshListView re-splits them on every rebuild.
    ''' </summary>
    Private dataList As New ArrayList
    ''' <summary>
    ''' Maps each type name shown in ComboBox1 to the filter key passed to RefleshListView.
    ''' </summary>
    Private nameTable As New Hashtable

    ''' <summary>
    ''' Keys as they were when the dialog opened, so OK skips the in-use check when a key is left
    ''' unchanged; otherwise TimerKeys would report the entry's own key as taken.
    ''' </summary>
    Private oldStartKey As InputValue
    Private oldStopKey As InputValue

    ''' <summary>
    ''' Raises ButtonPushed for joystick buttons. It is created on this form's handle in Load and
    ''' stopped and disposed on closing.
    ''' </summary>
    Private WithEvents jsw As JoystickUtils.JoystickWatcher

    ''' <summary>
    ''' Code page 932 (Shift_JIS) is used for both files. Lines beginning with "#" are comments in
    ''' both.
    ''' </summary>
    Private Sub SelectDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim st As StreamReader
        Dim data As String

        '設定ファイル読み込み
        st = New StreamReader(DataFilePath & "\data.csv", System.Text.Encoding.GetEncoding(932))
        While st.Peek() > -1
            data = st.ReadLine()
            If data.StartsWith("#") Then
                Continue While
            End If
            dataList.Add(data)
        End While
        st.Close()

        '種類設定ファイル読み込み
        st = New StreamReader(DataFilePath & "\flute.csv", System.Text.Encoding.GetEncoding(932))
        Try
            While st.Peek() > -1
                data = st.ReadLine()
                If data.StartsWith("#") Then
                    Continue While
                End If

                ' Each flute.csv line is "name,key". Hashtable.Add throws on a repeated name, and
                ' a line without a comma fails at strs(1).
                Dim strs() As String = data.Split(","c)
                nameTable.Add(strs(0), strs(1))
                ComboBox1.Items.Add(strs(0))
            End While
        Finally
            st.Close()
        End Try

        ' Setting SelectedIndex fires ComboBox1_SelectedIndexChanged, which lists the first type's
        ' rows and selects row 0. The list is then rebuilt with every character of this key removed
        ' from each code, so every row is listed and the stored melody is found whatever its type.
        ComboBox1.SelectedIndex = 0
        RefleshListView("wyrbagpco-")

        '選択されたアイテムを再選択する
        Dim LVI As ListViewItem = ListView1.FindItemWithText(SelectData.Descript)
        Dim index As Integer = LVI.Index
        If CStr(LVI.Tag) <> SelectData.Music Then
            LVI = ListView1.FindItemWithText(SelectData.Descript, False, index + 1)
            index = LVI.Index
        End If
        ' Row 0 may still be selected and focused. Clear it so only the stored melody stays marked.
        ListView1.Items(0).Selected = False
        ListView1.Items(0).Focused = False
        ListView1.Items(index).Selected = True
        ListView1.Items(index).Focused = True
        ListView1.Items(index).EnsureVisible()
        ListView1.Select()

        ' Runs after the list is built, so the row-driven boxes that ComboBox1's handler filled
        ' are overwritten with the stored values.
        InitSetting()

        jsw = New JoystickUtils.JoystickWatcher(Me.Handle)
        jsw.Start()
    End Sub

    Private Sub SelectDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        jsw.Stop()
        jsw.Dispose()
    End Sub

    ''' <summary>
    ''' Copies SelectData into the controls. A null stop key leaves its box and checkboxes at their
    ''' designer defaults.
    ''' </summary>
    Private Sub InitSetting()
        'テキストボックス設定
        SetText(TextStartKey, SelectData.StartKey)
        If SelectData.StopKey IsNot Nothing Then
            SetText(TextStopKey, SelectData.StopKey)
        End If
        oldStartKey = SelectData.StartKey
        oldStopKey = SelectData.StopKey

        'まずStartキー設定
        With SelectData.StartKey
            CheckCtrlStart.Checked = .IsCtrlDown
            CheckShiftStart.Checked = .IsShiftDown
            CheckAltStart.Checked = .IsAltDown
            CheckSpecialStart.Checked = .IsSpecialDown
        End With

        'Stopキー設定
        If SelectData.StopKey IsNot Nothing Then
            With SelectData.StopKey
                CheckCtrlStop.Checked = .IsCtrlDown
                CheckShiftStop.Checked = .IsShiftDown
                CheckAltStop.Checked = .IsAltDown
                CheckSpecialStop.Checked = .IsSpecialDown
            End With
        End If

        'フルートせってい
        TextBox1.Text = SelectData.Descript
        NumericUpDown3.Value = SelectData.InitTime
        NumericUpDown4.Value = SelectData.ExtraTime
        NumericUpDown5.Value = SelectData.MaxTime
        CheckBox6.Checked = SelectData.IsMusic

        'タイマー設定
        CheckBox3.Checked = SelectData.IsAlertPerSecond
        NumericUpDown1.Value = SelectData.RemainingTime
        NumericUpDown2.Value = SelectData.ElapsedTime
        CheckBox1.Checked = SelectData.IsAlertWithRemainingTime
        CheckBox2.Checked = SelectData.IsAlertWithElapsedTime
        CheckEndless.Checked = SelectData.IsEndless

        '完了音設定
        TextBox2.Text = SelectData.AlertFileName
        CheckUseAlertFile.Checked = SelectData.UseAlertFile
        '使用的使用不可制御（未指定）
        ChangeAlertFileEnable(CheckUseAlertFile.Checked)

    End Sub

    ''' <summary>
    ''' Marking every key as an input key sends arrows and other navigation keys to KeyDown instead
    ''' of moving focus, so any key can be bound.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TextStartKey.PreviewKeyDown, TextStopKey.PreviewKeyDown, TextPauseKey.PreviewKeyDown
        e.IsInputKey = True
    End Sub


    Private Sub TextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextStartKey.KeyDown, TextStopKey.KeyDown, TextPauseKey.KeyDown
        Dim tb As TextBox = TryCast(sender, TextBox)
        If tb Is Nothing Then
            Throw New Exception("テキストボックスじゃない")
        End If
        ' Only the key code is stored. Modifiers come from the checkboxes when OK is pressed, and
        ' SuppressKeyPress stops the character from being typed into the box.
        SetText(tb, New InputValue(e.KeyCode))
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' A joystick button goes to whichever key box has focus; with none focused it is ignored.
    ''' </summary>
    Private Sub TextBox_ButtonDown(ByVal sender As Object, ByVal e As JoystickUtils.ButtonEventArgs) Handles jsw.ButtonPushed
        Dim tb As TextBox = Nothing
        If TextStartKey.Focused Then
            tb = TextStartKey
        ElseIf TextStopKey.Focused Then
            tb = TextStopKey
        ElseIf TextPauseKey.Focused Then
            tb = TextPauseKey
        End If
        If tb Is Nothing Then
            Return
        End If
        SetText(tb, New InputValue(e.Button))
    End Sub

    ''' <summary>
    ''' Stores a copy of the value in Tag, which GetInputValue reads on OK. If the lookup throws or
    ''' gives an empty name, the box keeps its previous text and Tag, so unknown keys cannot be
    ''' bound.
    ''' </summary>
    Private Sub SetText(ByVal tb As TextBox, ByVal iv As InputValue)
        Dim str As String = String.Empty
        Try
            str = hkm(iv)
        Catch ex As Exception
        End Try
        If Not str = String.Empty Then
            tb.Text = str
            tb.Tag = New InputValue(iv)
        End If
    End Sub

    ''' <summary>
    ''' Shows only rows of the chosen type and selects the first so the detail boxes fill. An empty
    ''' result leaves nothing selected.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim key As String = ComboBox1.SelectedItem.ToString
        RefleshListView(CStr(nameTable(key)))
        If ListView1.Items.Count = 0 Then
        Else
            ListView1.Items(0).Selected = True
            ListView1.Items(0).Focused = True
        End If
        ListView1.Focus()
    End Sub

    ''' <summary>
    ''' A leading "?" switches to precise mode. Each character of key is removed from the row's
    ''' code. Normal mode keeps a row whose code is made only of key characters: key "rb", code
    ''' "rrb" gives "" and is kept, while code "rg" leaves "g" and is dropped. Precise mode keeps a
    ''' row whose code contains any key character: "?r" keeps "gr" and drops "gb".
    ''' </summary>
    Private Sub RefleshListView(ByVal key As String)
        Dim strs() As String

        'Listview再設定
        With ListView1
            Dim precise As Boolean = False
            Dim rest As String
            .Items.Clear()
            .BeginUpdate()

            If key.StartsWith("?") Then
                precise = True
                key = key.Substring(1)
            End If

            For Each data As String In dataList
                Dim code As String
                strs = data.Split(","c)
                rest = strs(0)
                code = rest
                For Each c As Char In key.ToCharArray
                    rest = rest.Replace(CStr(c), "")
                    ' Once nothing is left the result cannot change, so the loop stops early.
                    If rest = String.Empty Then
                        Exit For
                    End If
                Next
                If precise Then '精密
                    If rest <> code Then
                    Else
                        Continue For
                    End If
                Else
                    If rest = String.Empty Then
                    Else
                        Continue For
                    End If
                End If

                'item追加処理
                Dim LVI As New ListViewItem(strs(1))
                LVI.SubItems.Add(IIf(strs(2) = "-", "", strs(2)))
                LVI.SubItems.Add(IIf(strs(3) = "-", "", strs(3)))
                LVI.SubItems.Add(strs(4))
                LVI.SubItems.Add(strs(5))
                LVI.SubItems.Add(strs(6))
                LVI.Tag = strs(0) '曲名
                .Items.Add(LVI)
            Next
            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' With no row selected, OK does nothing and the dialog stays open.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        If ListView1.SelectedItems.Count <= 0 Then Return

        Dim musicCode As String
        Dim descript As String
        Dim isMusic As Boolean
        Dim initTime As Integer
        Dim extraTime As Integer
        Dim maxTime As Integer
        Dim selectIndex As Integer

        'キー設定取得
        Dim newStartKey As InputValue = GetInputValue(TextStartKey.Tag, CheckShiftStart.Checked, CheckCtrlStart.Checked, CheckAltStart.Checked, CheckSpecialStart.Checked)
        ' A box with no key keeps the old start key.
        If newStartKey Is Nothing Then newStartKey = oldStartKey
        '他で使っているか？
        If Not oldStartKey.Equals(newStartKey) Then
            If TimerKeys.ContainsKey(newStartKey) Then
                MsgBox(String.Format("'{0}'は使用中です", newStartKey.GetModifiedKeyString()))
                Return
            End If
        End If
        ' The stop key is optional. An empty box (see ButtonStopClear_Click) yields Nothing, which
        ' is stored as is and skips the check.
        Dim newStopKey As InputValue = GetInputValue(TextStopKey.Tag, CheckShiftStop.Checked, CheckCtrlStop.Checked, CheckAltStop.Checked, CheckSpecialStop.Checked)
        If newStopKey Is Nothing Then
        Else
            If oldStopKey IsNot Nothing AndAlso oldStopKey.Equals(newStopKey) Then
                '同じだった
            Else
                '違っていた場合
                '他で使っているか？
                If TimerKeys.ContainsKey(newStopKey) Then
                    MsgBox(String.Format("'{0}'は使用中です", newStopKey.GetModifiedKeyString()))
                    Return
                End If
            End If
        End If

        '設定内容取得
        selectIndex = ListView1.SelectedItems(0).Index
        With ListView1.Items(selectIndex)
            descript = .SubItems(0).Text
            initTime = Integer.Parse(.SubItems(3).Text)
            extraTime = Integer.Parse(.SubItems(4).Text)
            maxTime = Integer.Parse(.SubItems(5).Text)
            musicCode = .Tag.ToString
        End With

        ' A code of "-" marks a row that is not music.
        isMusic = musicCode <> "-"
        SelectData = New FlueteData(descript, initTime, extraTime, maxTime)
        SelectData.Music = musicCode
        SelectData.IsMusic = isMusic
        If newStartKey IsNot Nothing Then
            SelectData.StartKey = newStartKey
        End If
        SelectData.StopKey = newStopKey
        With SelectData
            .IsAlertPerSecond = CheckBox3.Checked
            .RemainingTime = CInt(NumericUpDown1.Value)
            .ElapsedTime = CInt(NumericUpDown2.Value)
            .IsAlertWithRemainingTime = CheckBox1.Checked
            .IsAlertWithElapsedTime = CheckBox2.Checked

            .IsEndless = CheckEndless.Checked

            .AlertFileName = TextBox2.Text
            .UseAlertFile = CheckUseAlertFile.Checked

        End With

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns Nothing when Tag holds no InputValue, meaning no key was captured. Otherwise it
    ''' returns a copy with the four modifier flags taken from the checkboxes, leaving the object in
    ''' Tag unchanged.
    ''' </summary>
    Private Function GetInputValue(ByVal obj As Object, ByVal isShift As Boolean, ByVal isCtrl As Boolean, ByVal isAlt As Boolean, ByVal isSp As Boolean) As InputValue
        Dim iv As InputValue = Nothing
        If obj Is Nothing Then
            Return Nothing
        End If
        iv = TryCast(obj, InputValue)
        If iv Is Nothing Then
            Return Nothing
        End If
        Dim newiv As New InputValue(iv)
        With newiv
            .IsCtrlDown = isCtrl
            .IsShiftDown = isShift
            .IsAltDown = isAlt
            .IsSpecialDown = isSp
        End With
        Return newiv
    End Function

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Double-clicking a row accepts as if the form's accept button were pressed.
        Me.AcceptButton.PerformClick()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim selectIndex As Integer
        Dim descript As String '曲名？
        Dim isMusic As Boolean
        Dim initTime As Integer
        Dim extraTime As Integer
        Dim maxTime As Integer
        Dim musicCode As String

        ' Clicking empty space clears the selection. Reselecting the focused row keeps one row
        ' selected, and that raises this event again to fill the boxes.
        If ListView1.SelectedItems.Count <= 0 Then
            If ListView1.FocusedItem IsNot Nothing Then
                ListView1.FocusedItem.Selected = True
            End If
            Return
        End If

        ' Mirrors the selected row into the read-only detail boxes, parsing sub-items 3 to 5 the
        ' same way ButtonOK_Click does.
        selectIndex = ListView1.SelectedItems(0).Index
        With ListView1.Items(selectIndex)
            descript = .SubItems(0).Text
            initTime = Integer.Parse(.SubItems(3).Text)
            extraTime = Integer.Parse(.SubItems(4).Text)
            maxTime = Integer.Parse(.SubItems(5).Text)
            musicCode = .Tag.ToString
        End With

        isMusic = musicCode <> "-"

        TextBox1.Text = descript
        NumericUpDown3.Value = initTime
        NumericUpDown4.Value = extraTime
        NumericUpDown5.Value = maxTime
        CheckBox6.Checked = isMusic

    End Sub

    ''' <summary>
    ''' Coming back to the list tab hands focus back to the list, so its selection is drawn in the
    ''' focused highlight colour.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' A type with no rows leaves no row focused.
        If TabControl1.SelectedIndex = 0 AndAlso ListView1.FocusedItem IsNot Nothing Then
            ListView1.FocusedItem.Focused = True
            ListView1.FocusedItem.EnsureVisible()
            ListView1.Select()
        End If
    End Sub
#Region "タイマー設定"


    Private Sub ButtonSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectFile.Click
        Using ofd As New OpenFileDialog
            ofd.Filter = "*.wav|*.wav"
            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                TextBox2.Text = ofd.FileName
            End If
        End Using
    End Sub

    Private Sub ButtonTestPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTestPlay.Click
        Dim fn As String = TextBox2.Text
        ' Plays the chosen WAV file. An empty name, a missing file or a playback error gives a
        ' beep instead.
        If Not fn.Equals("") AndAlso New System.IO.FileInfo(fn).Exists Then
            Try
                My.Computer.Audio.Play(fn)
            Catch ex As Exception
                Beep()
            End Try
        Else
            Beep()
        End If
    End Sub

    Private Sub CheckUseAlertFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckUseAlertFile.CheckedChanged
        Dim c As CheckBox = DirectCast(sender, CheckBox)
        ChangeAlertFileEnable(c.Checked)
    End Sub

    ''' <summary>
    ''' Only the two buttons are switched; TextBox2 and its value stay as they are and are saved on
    ''' OK either way.
    ''' </summary>
    Private Sub ChangeAlertFileEnable(ByVal b As Boolean)
        ButtonSelectFile.Enabled = b
        ButtonTestPlay.Enabled = b
    End Sub

    ''' <summary>
    ''' Clearing Tag is what empties the stop key. GetInputValue then returns Nothing and OK saves
    ''' no stop key.
    ''' </summary>
    Private Sub ButtonStopClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonStopClear.Click
        TextStopKey.Text = ""
        TextStopKey.Tag = Nothing
        CheckCtrlStop.Checked = False
        CheckShiftStop.Checked = False
        CheckAltStop.Checked = False
        CheckSpecialStop.Checked = False
    End Sub
#End Region

    'ハイライト表示？変更処理
    Private Sub ListView1_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles ListView1.DrawColumnHeader
        e.DrawDefault = True
    End Sub

    ''' <summary>
    ''' Owner-draws the row background. The Highlight colour is used only while the form is active,
    ''' the row is selected and the list has focus. A selected row otherwise gets the Control
    ''' colour, and when the form is inactive only if HideSelection is off. The note icons are drawn
    ''' last, over the background.
    ''' </summary>
    Private Sub ListView1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles ListView1.DrawItem
        If (e.State = Nothing) Then '描画すべきでない状態の時
            Return
        End If

        Dim active As Boolean = (Form.ActiveForm Is Me)
        If (active) Then 'フォームがアクティブな時
            If (e.Item.Selected) Then '選択されている時
                If (e.Item.ListView.Focused) Then 'ListViewがアクティブな時
                    e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
                Else
                    e.Graphics.FillRectangle(SystemBrushes.Control, e.Bounds)
                End If
            End If
        Else 'フォームが非アクティブな時
            If (ListView1.HideSelection = False AndAlso e.Item.Selected) Then
                '「HideSelection」が「false」の時に、選択されている時
                e.Graphics.FillRectangle(SystemBrushes.Control, e.Bounds)
            End If
        End If
        Call DrawListViewItemIcon(e)
    End Sub

    ''' <summary>
    ''' The text colour follows the background rules in ListView1_DrawItem: HighlightText only on
    ''' the Highlight background, WindowText everywhere else. Alignment follows each column header,
    ''' with left as the StringFormat default.
    ''' </summary>
    Private Sub ListView1_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles ListView1.DrawSubItem
        If (e.ItemState = Nothing) Then '描画すべきでない状態の時
            Return
        End If

        Dim active As Boolean = (Form.ActiveForm Is Me)
        Dim bs As Brush
        Dim sf As New StringFormat()

        'テキストの位置を決定
        Select Case (e.Header.TextAlign)
            Case HorizontalAlignment.Center
                sf.Alignment = StringAlignment.Center
            Case HorizontalAlignment.Right
                sf.Alignment = StringAlignment.Far
        End Select

        bs = SystemBrushes.WindowText
        If (active) Then 'フォームがアクティブな時
            If (e.Item.Selected) Then '選択されている時
                If (e.Item.ListView.Focused) Then 'ListViewがアクティブな時
                    bs = SystemBrushes.HighlightText
                End If
            End If
        Else 'フォームが非アクティブな時
            If (ListView1.HideSelection = False AndAlso e.Item.Selected) Then
                '「HideSelection」が「false」の時に、選択されている時
                bs = SystemBrushes.WindowText
            End If
        End If

        e.Graphics.DrawString(e.SubItem.Text, e.Item.Font, bs, e.Bounds, sf)
    End Sub

    ''' <summary>
    ''' The icons go in column 6, which has no sub-item text. Its x position is the row's left edge
    ''' plus the widths of every column shown before it, so reordered columns are handled. With six
    ''' 100-pixel columns before it, that is X+600, plus the 2-pixel offset. The width is clipped to
    ''' the column, and nothing is drawn when the column is zero wide.
    ''' </summary>
    Private Sub DrawListViewItemIcon(ByVal e As System.Windows.Forms.DrawListViewItemEventArgs)
        Dim img As Image = CreateMusicImage(CStr(e.Item.Tag))
        If img Is Nothing Then Return

        Dim index As Integer = 6 '処理対象
        Dim r As Rectangle = e.Item.Bounds
        r.Width = Math.Min(img.Width, e.Item.ListView.Columns(index).Width)

        For Each clmn As ColumnHeader In e.Item.ListView.Columns
            If (clmn.DisplayIndex < e.Item.ListView.Columns(index).DisplayIndex) Then
                r.X += clmn.Width
            End If
        Next

        r.Offset(2, 0)
        If (0 < r.Width) Then
            e.Graphics.DrawImage(img, r)
        End If
        ' CreateMusicImage returns a new bitmap on every draw, so it is disposed here; the shared
        ' coloured images are never disposed.
        img.Dispose()
    End Sub

    ''' <summary>
    ''' Draws img into a new bitmap of the same size through a one-entry colour map, so only pixels
    ''' exactly equal to oldColor are changed.
    ''' </summary>
    Private Function ReplaceColor(ByVal img As Image, ByVal oldColor As Color, ByVal newColor As Color) As Image
        Dim bmpImg As New Bitmap(img.Width, img.Height)
        Using g As Graphics = Graphics.FromImage(bmpImg)
            Dim cm() As System.Drawing.Imaging.ColorMap = {
            New System.Drawing.Imaging.ColorMap()}
            cm(0).OldColor = oldColor
            cm(0).NewColor = newColor
            Dim ia As New System.Drawing.Imaging.ImageAttributes()
            ia.SetRemapTable(cm)
            g.DrawImage(img, _
                New Rectangle(0, 0, img.Width, img.Height), _
                0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
        End Using

        Return bmpImg
    End Function

    ''' <summary>
    ''' Focus changes the highlight colour in ListView1_DrawItem, so the form is redrawn on both
    ''' gaining and losing focus.
    ''' </summary>
    Private Sub ListView1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.GotFocus
        Refresh()
    End Sub

    Private Sub ListView1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.LostFocus
        Refresh()
    End Sub

    '画像生成
    Private Function AppendImage(ByVal ParamArray imgs() As Image) As Image
        Dim height As Integer = imgs(0).Height
        Dim width As Integer = imgs(0).Width

        Dim image As Bitmap = New Bitmap(width * imgs.Length, height)

        Using g As Graphics = Graphics.FromImage(image)
            For i As Integer = 0 To imgs.Length - 1
                g.DrawImage(imgs(i), width * i, 0, width, height)
            Next
        End Using
        Return image
    End Function

    ''' <summary>
    ''' Nine recoloured copies of the note resource, built once per dialog and reused for every row.
    ''' </summary>
    Private ReadOnly Red As Image = (ReplaceColor(My.Resources.music, Color.Black, Color.Red))
    Private ReadOnly Blue As Image = (ReplaceColor(My.Resources.music, Color.Black, Color.Blue))
    Private ReadOnly Green As Image = (ReplaceColor(My.Resources.music, Color.Black, Color.LimeGreen))
    Private ReadOnly Aqua As Image = (ReplaceColor(My.Resources.music, Color.Black, Color.DeepSkyBlue))
    Private ReadOnly Orange As Image = (ReplaceColor(My.Resources.music, Color.Black, Color.Orange))
    Private ReadOnly Purple As Image = (ReplaceColor(My.Resources.music, Color.Black, Color.DarkViolet))
    Private ReadOnly White As Image = (ReplaceColor(My.Resources.music, Color.Black, Color.Silver))
    Private ReadOnly Yellow As Image = (ReplaceColor(My.Resources.music, Color.Black, Color.FromArgb(255, 200, 200, 0)))
    Private ReadOnly Pink As Image = (ReplaceColor(My.Resources.music, Color.Black, Color.LightPink))

    '音楽用画像をつくる
    Private Function CreateMusicImage(ByVal str As String) As Image
        Dim imglist As New List(Of Image)
        For Each ch As Char In str.ToCharArray
            Select Case ch
                Case "r"c
                    imglist.Add(Red)
                Case "b"c
                    imglist.Add(Blue)
                Case "g"c
                    imglist.Add(Green)
                Case "a"c
                    imglist.Add(Aqua)
                Case "o"c
                    imglist.Add(Orange)
                Case "p"c
                    imglist.Add(Purple)
                Case "w"c
                    imglist.Add(White)
                Case "y"c
                    imglist.Add(Yellow)
                Case "c"c
                    imglist.Add(Pink)
            End Select
        Next

        If imglist.Count = 0 Then
            Return Nothing
        End If

        Return AppendImage(imglist.ToArray)
    End Function

End Class
