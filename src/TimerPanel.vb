' Provides the base user control for a timer panel. It paints a gray border, exposes the inner
' timer's interval, switches between simple and advanced views, and manages a function label that
' shows "+", "x" or nothing. Subclasses override GetData, OnViewChanged and Execute, and calls
' made through IExecutable.Execute are forwarded to Execute. Setting FunctionType raises a private
' event whose handler updates the label's text and context menu.
Imports System.Windows.Forms

Public Class TimerPanel
    Inherits UserControl
    Implements IExecutable

    Public Enum TimerStyle
        Simple
        Advance
    End Enum
    Public Enum FunctionButtonType
        None
        AddButton
        CloseButton
    End Enum
    Public FormControler As IFormControler
    Private _IsPlayedBeep As Boolean = False
    Private _View As TimerStyle = TimerStyle.Advance
    Private _FunctionType As FunctionButtonType = FunctionButtonType.None
    Private _FunctionMenuStrip As ContextMenuStrip
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Has no backing field and reads and writes InnerTimer's Interval directly.
    ''' </summary>
    Public Property Interval() As Integer
        Get
            Return InnerTimer.Interval
        End Get
        Set(ByVal Value As Integer)
            InnerTimer.Interval = Value
        End Set
    End Property

    Public Overridable Function GetData() As TimerData
        Throw New Exception("GetDataが未実装")
    End Function

    Public Property IsPlayedBeep
        Get
            Return _IsPlayedBeep
        End Get
        Set(ByVal value)
            _IsPlayedBeep = value
        End Set
    End Property
    Public Property View() As TimerStyle
        Get
            Return _View
        End Get
        Set(ByVal value As TimerStyle)
            ' Returning early on an unchanged value means OnViewChanged runs only on a real
            ' change.
            If value = _View Then Return
            _View = value
            OnViewChanged(value)
        End Set
    End Property
    Public Property FunctionType() As FunctionButtonType
        Get
            Return _FunctionType
        End Get
        Set(ByVal value As FunctionButtonType)
            ' The event is raised before the field is stored, so while Change_FunctionType runs,
            ' _FunctionType still holds the old value; the handler uses only its argument.
            If value <> _FunctionType Then
                RaiseEvent ChangeFunctionType(value)
            End If
            _FunctionType = value
        End Set
    End Property
    Public Property FunctionMenuStrip() As ContextMenuStrip
        Get
            Return _FunctionMenuStrip
        End Get
        Set(ByVal value As ContextMenuStrip)
            _FunctionMenuStrip = value
            ' The menu reaches the label only in AddButton mode; if it is set earlier,
            ' Change_FunctionType attaches it once AddButton is chosen.
            If _FunctionType = FunctionButtonType.AddButton Then
                FunctionLable.ContextMenuStrip = value
            End If
        End Set
    End Property

    Public Event FunctionClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Event ChangeFunctionType(ByVal value As FunctionButtonType)


    Private Sub TimerPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        DrawBorder(Me)
    End Sub
    Private Sub FunctionLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionLable.Click
        RaiseEvent FunctionClick(Me, e)
    End Sub

    Protected Overridable Sub OnViewChanged(ByVal value As TimerStyle)
    End Sub
    
    Private Sub Change_FunctionType(ByVal value As FunctionButtonType) Handles Me.ChangeFunctionType
        Dim s As String = String.Empty
        Select Case value
            Case FunctionButtonType.AddButton
                s = "+"
                FunctionLable.ContextMenuStrip = _FunctionMenuStrip
            Case FunctionButtonType.CloseButton
                s = "x"
                FunctionLable.ContextMenuStrip = Nothing
            Case FunctionButtonType.None
                s = String.Empty
                FunctionLable.ContextMenuStrip = Nothing
        End Select
        FunctionLable.Text = s
    End Sub
    Private Sub DrawBorder(ByVal c As Control)
        Dim g As Graphics = c.CreateGraphics
        ' The background is filled first so that each paint draws the outline over a freshly
        ' filled surface.
        Using b As New SolidBrush(c.BackColor)
            g.FillRectangle(b, 0, 0, c.Width, c.Height)
        End Using
        Dim p As New Pen(Color.Gray, 1)
        p.DashStyle = Drawing2D.DashStyle.Solid
        ' One is subtracted because DrawRectangle covers width+1 pixels; for a 100x50 control the
        ' outline spans pixels 0 to 99 and 0 to 49.
        g.DrawRectangle(p, 0, 0, c.Width - 1, c.Height - 1)
        p.Dispose()
        g.Dispose()
    End Sub
    ''' <summary>
    ''' Subclasses override this to act on an input; the base version throws.
    ''' </summary>
    Protected Overridable Sub Execute(ByVal iv As InputValue)
        Throw New Exception("Executeの実装忘れ")
    End Sub
    Private Sub IExecutable_Execute(ByVal iv As InputValue) Implements IExecutable.Execute
        Execute(iv)
    End Sub
    ''' <summary>
    ''' Declared only to satisfy IExecutable.DoExecute; nothing in this class raises it.
    ''' </summary>
    Private Event dummyExecute As IExecutable.DoExecuteEventHandler Implements IExecutable.DoExecute
End Class
