''' <summary> A tool strip item that hosts a NumericUpDown, such as the tool strip's Max SWR. </summary>
Public Class ToolStripNumericUpDown
    Inherits ToolStripControlHost

#Region " Constructors "

    Public Sub New()

        MyBase.New(New NumericUpDown)
        AddHandler Me.NumericUpDown.ValueChanged, Sub(sender As Object, e As EventArgs) RaiseEvent ValueChanged(Me, e)

    End Sub 'New

#End Region

#Region " Events "

    ''' <summary> Raised when the hosted NumericUpDown's value changes. </summary>
    Public Event ValueChanged As EventHandler

#End Region

#Region " Properties "

    ''' <summary> The hosted control. </summary>
    Public ReadOnly Property NumericUpDown() As NumericUpDown
        Get
            Return CType(Me.Control, NumericUpDown)
        End Get
    End Property 'NumericUpDown

    Public Property Minimum() As Decimal
        Get
            Return Me.NumericUpDown.Minimum
        End Get
        Set(ByVal Value As Decimal)
            Me.NumericUpDown.Minimum = Value
        End Set
    End Property 'Minimum

    Public Property Maximum() As Decimal
        Get
            Return Me.NumericUpDown.Maximum
        End Get
        Set(ByVal Value As Decimal)
            Me.NumericUpDown.Maximum = Value
        End Set
    End Property 'Maximum

    Public Property Value() As Decimal
        Get
            Return Me.NumericUpDown.Value
        End Get
        Set(ByVal Value As Decimal)
            Me.NumericUpDown.Value = Value
        End Set
    End Property 'Value

#End Region

#Region " Procedures "

    ''' <summary> Room for a number and the arrows (the NumericUpDown's own preferred size is too small under Mono). </summary>
    Public Overrides Function GetPreferredSize(ByVal constrainingSize As Size) As Size

        Return New Size(45, Me.Control.Height)

    End Function 'GetPreferredSize

#End Region

End Class
