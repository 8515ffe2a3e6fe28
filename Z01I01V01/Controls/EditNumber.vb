Imports System.ComponentModel

Namespace Controls

    ''' <summary>数値入力テキストボックス。Value は表示中の値です。</summary>
    Public Class EditNumber
        Inherits TextBox
        Implements IControlEx, ISupportInitialize

        Public Property AllowMinus As Boolean
        Public Property BgColor As Color
        Public Property CanCustomilze As Boolean
        Public Property DecMaxValue As Long
        Public Property DecMinValue As Long
        Public Property DecPlaces As Integer
        Public Property FocusColor As Color
        Public Property Format As String
        Public Property Group As Short
        Public Property GuideText As String
        Public Property HighLightText As Boolean
        Public Property IsRequired As Boolean
        Public Property LinkLabelControl As Control
        Public Property Sign As Boolean

        ''' <summary>
        ''' Value is just a view of Text, so reading it always returns a String; for example,
        ''' setting 12.5 and reading it back gives the text "12.5", formatted by the current
        ''' culture.
        ''' </summary>
        Public Property Value As Object
            Get
                Return Me.Text
            End Get
            Set(ByVal value As Object)
                ' Nothing becomes empty text instead of raising an error.
                Me.Text = If(value Is Nothing, String.Empty, value.ToString())
            End Set
        End Property

        ''' <summary>
        ''' The control name serves as the identifier that IControlEx consumers, such as
        ''' BaseSubForm's m_Controls, see.
        ''' </summary>
        Public ReadOnly Property Id As String Implements IControlEx.Id
            Get
                Return Me.Name
            End Get
        End Property

        ''' <summary>
        ''' Empty implementations let designer code call BeginInit and EndInit around its property
        ''' assignments.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
