Imports System.ComponentModel

Namespace Controls

    ''' <summary>日付入力テキストボックス</summary>
    Public Class EditDate
        Inherits TextBox
        Implements IControlEx

        ''' <summary>
        ''' The identifier is the control name; ClearControlsValue treats this control as a TextBox
        ''' and empties its text.
        ''' </summary>
        Public ReadOnly Property Id As String Implements IControlEx.Id
            Get
                Return Me.Name
            End Get
        End Property

    End Class

    ''' <summary>ドロップダウンリスト</summary>
    Public Class DropDown
        Inherits ComboBox
        Implements IControlEx

        ''' <summary>
        ''' As a ComboBox, this control is neither a TextBox nor a CheckBox, so ClearControlsValue
        ''' leaves its selection unchanged.
        ''' </summary>
        Public ReadOnly Property Id As String Implements IControlEx.Id
            Get
                Return Me.Name
            End Get
        End Property

    End Class

    ''' <summary>チェックボックス</summary>
    Public Class CheckBoxEx
        Inherits CheckBox
        Implements IControlEx

        Public Property CanCustomilze As Boolean
        Public Property Group As Short
        Public Property GuideText As String
        ''' <summary>
        ''' Value is stored separately from Checked; ClearControlsValue resets only Checked.
        ''' </summary>
        Public Property Value As Boolean

        Public ReadOnly Property Id As String Implements IControlEx.Id
            Get
                Return Me.Name
            End Get
        End Property

    End Class

    ''' <summary>ラベル</summary>
    Public Class LabelEx
        Inherits Label
        Implements ISupportInitialize

        ''' <summary>
        ''' LabelEx does not implement IControlEx, so it cannot be placed in m_Controls for checking
        ''' or clearing.
        ''' </summary>
        Public Property Group As Short
        Public Property GuideText As String
        Public Property Value As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    ''' <summary>ファンクションボタン</summary>
    Public Class FunctionButton
        Inherits Button
        Implements IControlEx, ISupportInitialize

        Public Property Assembly As String
        Public Property CanCustomilze As Boolean
        Public Property Group As Short
        Public Property GuideText As String
        Public Property Method As String
        Public Property Parameter As String
        Public Property Value As Object

        ''' <summary>
        ''' WaitingForm uses a FunctionButton as its cancel button; Id returns its control name.
        ''' </summary>
        Public ReadOnly Property Id As String Implements IControlEx.Id
            Get
                Return Me.Name
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    ''' <summary>パネル</summary>
    Public Class CollapsePanel
        Inherits Panel
    End Class

    ''' <summary>グループボックス</summary>
    Public Class CollapseGroupBox
        Inherits GroupBox
    End Class

    ''' <summary>タブコントロール。取り除いたタブページは隠し、選択中のタブページを表示します。</summary>
    Public Class TabControlEx
        Inherits TabControl

        Public Property Group As Short
        Public Property GuideText As String
        Public Property Value As String

        ''' <summary>
        ''' When a visible tab page is removed, the page is hidden and the current index is selected
        ''' again, so the control shows the selected page.
        ''' </summary>
        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            ' The base handler runs first, so the page has already left the collection before the
            ' index is read.
            MyBase.OnControlRemoved(e)
            ' A page that is already hidden needs no redisplay, so the method stops here.
            If Not e.Control.Visible Then Return
            e.Control.Visible = False
            Dim index As Integer = SelectedIndex
            ' Going through -1 makes the next assignment a real change, even when the index is the
            ' same as before.
            SelectedIndex = -1
            SelectedIndex = index
        End Sub

    End Class

End Namespace
