Imports System.ComponentModel

Namespace Controls

    ''' <summary>文字入力テキストボックス</summary>
    Public Class EditText
        Inherits TextBox
        Implements IControlEx, ISupportInitialize

        Public Property AllowSpace As Boolean
        Public Property BgColor As Color
        Public Property CanCustomilze As Boolean
        Public Property FocusColor As Color
        Public Property Format As String
        Public Property Group As Short
        Public Property GuideText As String
        Public Property HighLightText As Boolean
        Public Property IsRequired As Boolean
        Public Property LinkLabelControl As Control
        ''' <summary>
        ''' Unlike EditNumber, Value is a separate stored string that is not linked to Text;
        ''' ClearControlsValue clears Text and leaves Value as it is.
        ''' </summary>
        Public Property Value As String

        ''' <summary>
        ''' The identifier is the control name, as in the other IControlEx controls.
        ''' </summary>
        Public ReadOnly Property Id As String Implements IControlEx.Id
            Get
                Return Me.Name
            End Get
        End Property

        ''' <summary>
        ''' These methods do nothing; they exist only so designer initialisation code compiles and
        ''' runs.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
