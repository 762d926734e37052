Imports System.Xml.Serialization

Public Class BufferedListView
    Inherits ListView
    Public Sub New()
        MyBase.New()
    End Sub
#Region "Property"
    ''' <summary>
    ''' Double buffering is always on, and any assigned value is ignored, to stop the list from
    ''' flickering.
    ''' </summary>
    Protected Overrides Property DoubleBuffered() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
#End Region
End Class
Public Class ConfigData
    Implements ICloneable
    Private Shared DataTypes As Type() = {GetType(FlueteData), GetType(AilmentsData), GetType(CountData)}
    Private _Datas As TimerData()
    Public Sub New()
        _Datas = {New FlueteData("未設定", 0, 0, 0)}
    End Sub
#Region "Property"
    Public Property Datas() As TimerData()
        Get
            Return _Datas
        End Get
        Set(ByVal value As TimerData())
            ReDim _Datas(value.Length - 1)
            _Datas = value
        End Set
    End Property
    Public Property FlueteDatas() As TimerData()
        Get
            Return Nothing
        End Get
        Set(ByVal value As TimerData())
            ReDim _Datas(value.Length - 1)
            _Datas = value
        End Set
    End Property
#End Region
#Region "Public Method"
    Public Sub SaveToFile(ByVal fileName As String)
        Dim xa As New XmlAttributes()
        ' Only the concrete TimerData types in the list are registered, each once. Without these
        ' entries the serializer rejects the subclasses.
        For Each d As TimerData In Me.Datas
            Dim xai As New XmlArrayItemAttribute(d.GetType())
            If Not xa.XmlArrayItems.Cast(Of XmlArrayItemAttribute).Any(Function(x) x.Type Is xai.Type) Then
                xa.XmlArrayItems.Add(xai)
            End If
        Next
        Dim xao As New XmlAttributeOverrides()
        xao.Add(GetType(ConfigData), "Datas", xa)
        Dim sr As New XmlSerializer(GetType(ConfigData), xao)
        Dim fs As New IO.FileStream(fileName, IO.FileMode.Create)
        sr.Serialize(fs, Me)
        fs.Close()
        sr = Nothing
        fs = Nothing
    End Sub
    Public Shared Function LoadFromFile(ByVal fileName As String) As ConfigData
        Dim xa As New XmlAttributes()
        For Each t As Type In DataTypes
            Dim xai As New XmlArrayItemAttribute(t)
            xa.XmlArrayItems.Add(xai)
        Next
        Dim xao As New XmlAttributeOverrides()
        xao.Add(GetType(ConfigData), "Datas", xa)
        ' Files that hold a FlueteDatas element load into the same array through the FlueteDatas
        ' setter. Its getter returns Nothing, so that element is not written on save.
        xao.Add(GetType(ConfigData), "FlueteDatas", xa)

        Dim sr As New XmlSerializer(GetType(ConfigData), xao)
        ' FileMode.Open throws if the file does not exist.
        Dim fs As New IO.FileStream(fileName, IO.FileMode.Open)
        Dim data As ConfigData
        ' A file that cannot be read is closed all the same, so that the save on exit can replace it.
        Try
            data = CType(sr.Deserialize(fs), ConfigData)
        Finally
            fs.Close()
        End Try
        fs = Nothing
        sr = Nothing
        Return data
    End Function
#End Region
#Region "ICloneable メンバ"
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' This is a shallow copy, so the clone shares the same Datas array.
        Return Me.MemberwiseClone()
    End Function
#End Region
End Class
Public Class FluteTimerConfig
    Implements ICloneable
    Public IsFluteMaster As Boolean = False
    Public IsFeature As Boolean = False
    Public IsTopMost As Boolean = False
    Public IsPlayedBeep As Boolean = False
    Public IsTransparent As Boolean = False
    Public IsOpacity As Boolean = False
    Public ViewMode As TimerPanel.TimerStyle = TimerPanel.TimerStyle.Advance
    Public IsAutoHide As Boolean = False
    Public LastDataName As String = "default.fav"
    Public SpecialKey As InputValue = New InputValue
    Public AllStopKey As InputValue = New InputValue(Keys.End, Nothing)
    Public ChangeViewKey As InputValue = New InputValue(Keys.Home, Nothing)
    Public DefaultAlertFileName As String = ""
    Public DefaultUseAlertFile As Boolean = False
    Public _Top As Integer = -1
    Public Property Top() As Integer
        Get
            Return _Top
        End Get
        Set(ByVal value As Integer)
            ' The old value is compared before clamping. So assigning -1 while the field is -1
            ' leaves it unchanged, and it stays -1 until another value is set. Negative values are
            ' stored as 0.
            If value <> _Top Then
                If value < 0 Then
                    value = 0
                End If
                _Top = value
            End If
        End Set
    End Property
    Private _Left As Integer = -1
    Public Property Left() As Integer
        Get
            Return _Left
        End Get
        Set(ByVal value As Integer)
            ' The same rules as Top apply here: it stays -1 until a different value arrives, and
            ' negatives become 0.
            If value <> _Left Then
                If value < 0 Then
                    value = 0
                End If
                _Left = value
            End If
        End Set
    End Property
    Private _UseCustomInterval As Boolean = False
    Private Const DEFAULT_INTERVAL_MHF As Integer = 983
    Private Const DEFAULT_INTERVAL As Integer = 1000
    Private _Interval As Integer = 0
    Public Property UseCustomInterval() As Boolean
        Get
            Return _UseCustomInterval
        End Get
        Set(ByVal value As Boolean)
            _UseCustomInterval = value
        End Set
    End Property
    ''' <summary>
    ''' A stored value of 0 is returned as is, so DoMigration can tell the interval was never set.
    ''' Otherwise the stored value counts only when UseCustomInterval is on. For example, a stored
    ''' 983 with UseCustomInterval off reads as 1000.
    ''' </summary>
    Public Property Interval() As Integer
        Get
            If _Interval = 0 Then
                Return _Interval
            End If
            If UseCustomInterval Then
                Return _Interval
            End If
            Return DEFAULT_INTERVAL
        End Get
        Set(ByVal value As Integer)
            _Interval = value
        End Set
    End Property
    ''' <summary>
    ''' Code outside the class must use CreateInstance, so DoMigration always runs on a new config.
    ''' </summary>
    Private Sub New()
        ''インスタンス生成を禁止する
    End Sub

    Public Shared Function CreateInstance() As FluteTimerConfig
        Dim _config As FluteTimerConfig = New FluteTimerConfig
        _config.DoMigration()
        Return _config
    End Function
#Region "Public Method"
    Public Sub SaveToFile(ByVal fileName As String)
        Dim sr As New XmlSerializer(GetType(FluteTimerConfig))
        Dim fs As New IO.FileStream(fileName, IO.FileMode.Create)
        'シリアル化し、XMLファイルに保存する
        sr.Serialize(fs, Me)
        '閉じる
        fs.Close()
        sr = Nothing
        fs = Nothing
    End Sub

    ''' <summary>
    ''' XMLファイルから読み込み、逆シリアル化する
    ''' </summary>
    Public Shared Function LoadFromFile(ByVal fileName As String) As FluteTimerConfig
        Dim sr As New XmlSerializer(GetType(FluteTimerConfig))
        Dim fs As New IO.FileStream(fileName, IO.FileMode.Open)
        'XMLファイルから読み込み、逆シリアル化する
        Dim _config As FluteTimerConfig
        Try
            _config = DirectCast(sr.Deserialize(fs), FluteTimerConfig)
        Finally
            fs.Close()
        End Try
        fs = Nothing
        sr = Nothing
        _config.DoMigration()
        Return _config
    End Function
    ''' <summary>
    ''' 旧Configからのマイグレーション
    ''' </summary>
    Private Sub DoMigration()
        ' This runs only while the interval is still 0, as on a new instance or a file saved
        ' without one. A value the user has chosen is kept.
        If Me.Interval = 0 Then
            If IsVistaOrLater() Then
                UseCustomInterval = True
                Interval = DEFAULT_INTERVAL_MHF
            Else
                UseCustomInterval = False
                Interval = DEFAULT_INTERVAL
            End If
        End If

    End Sub
#End Region
#Region "ICloneable メンバ"
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' The key settings are copied into new InputValue objects, so editing them on the clone
        ' leaves the original untouched.
        Dim clonedInstance = CType(Me.MemberwiseClone(), FluteTimerConfig)
        clonedInstance.AllStopKey = New InputValue(clonedInstance.AllStopKey)
        clonedInstance.ChangeViewKey = New InputValue(clonedInstance.ChangeViewKey)
        clonedInstance.SpecialKey = New InputValue(clonedInstance.SpecialKey)
        Return clonedInstance
    End Function
#End Region

    ''' <summary>
    ''' Vista以降のOSか
    ''' </summary>
    Private Function IsVistaOrLater() As Boolean
        Dim ver As Version = Environment.OSVersion.Version()
        '.NET Framework 2.0に最適化され、
        'かつ、プロジェクト「Form1」のプロパティの「互換性」の
        '「アプリケーションの互換モード」が「なし」の時、Windows 8.1以降の場合、
        'メジャーバージョンは6で、マイナーバージョンは3になります。

        '.NET Framework 1.1に最適化されるか、
        'プロジェクト「Form1」のプロパティの「互換性」の
        '「アプリケーションの互換モード」が「なし」ではない時、
        'Windows 8.1以降の場合でも、Windows Vistaを返します。
        Select Case Environment.OSVersion.Platform
            Case System.PlatformID.Win32NT
                ' Major versions 3 to 5 return False. Major 6 leaves the Select and returns True,
                ' and so does any higher major version.
                Select Case ver.Major
                    Case 3, 4, 5
                        Return False
                    Case 6
                End Select
            ' Platforms other than Win32NT never count as Vista or later.
            Case Else
                Return False
        End Select
        Return True
    End Function
End Class
