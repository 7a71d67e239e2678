Namespace CustomControl
    ''' <summary>
    ''' The text box of frmMailInfo. In the Normal style it takes clrGotFocus as its back colour while
    ''' it has the focus; the other properties only hold the values that the designer gives them.
    ''' </summary>
    Public Class cctTextBox
        Inherits TextBox

        Public Enum genm_StyleMode
            Normal
        End Enum

        Private m_clrBackColor As Color     'フォーカスを得る前の背景色

        Public Property BlackList As String
        Public Property WhiteList As String
        Public Property clrError As Color
        Public Property clrGotFocus As Color
        Public Property FormatString As String
        Public Property MaxDate As Date
        Public Property MinDate As Date
        Public Property MaxTime As Date
        Public Property MinTime As Date
        Public Property MaxFigure As Integer
        Public Property MaxValue As Decimal
        Public Property MinValue As Decimal
        Public Property StyleMode As genm_StyleMode

        Public Property Value As String
            Get
                Return Me.Text
            End Get
            Set(ByVal value As String)
                Me.Text = value
            End Set
        End Property

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            m_clrBackColor = Me.BackColor
            Me.BackColor = clrGotFocus
            MyBase.OnGotFocus(e)
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            Me.BackColor = m_clrBackColor
            MyBase.OnLostFocus(e)
        End Sub
    End Class
End Namespace
