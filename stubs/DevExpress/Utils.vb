' Stand-in for DevExpress: the DevExpress.Utils types that the Flex Console uses.
Namespace Utils
    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
        Custom
    End Enum

    Public Class AppearanceOptions
        Public UseFont, UseBackColor, UseForeColor, UseBorderColor As Boolean
    End Class

    ''' <summary>
    ''' Horizontal text alignment; set on a grid column, it is applied to the cell style shown.
    ''' </summary>
    Public Class TextOptions
        Private style As DataGridViewCellStyle
        Private align As HorzAlignment

        Friend Sub Show(ByVal cellStyle As DataGridViewCellStyle)
            style = cellStyle
            HAlignment = align
        End Sub

        Public Property HAlignment As HorzAlignment
            Get
                Return align
            End Get
            Set(ByVal value As HorzAlignment)
                align = value
                If style Is Nothing OrElse value = HorzAlignment.Default Then Return
                style.Alignment = If(value = HorzAlignment.Center, DataGridViewContentAlignment.MiddleCenter,
                                     If(value = HorzAlignment.Far, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft))
            End Set
        End Property
    End Class

    Public Class AppearanceObject
        Public Font As Font
        Public BackColor, ForeColor, BorderColor As Color
        Public ReadOnly Options As New AppearanceOptions
        Public ReadOnly TextOptions As New TextOptions
    End Class

    ''' <summary>
    ''' A column's display format; set on a grid column, it is applied to the cell style shown.
    ''' </summary>
    Public Class FormatInfo
        Private style As DataGridViewCellStyle
        Private format As String
        Public FormatType As FormatType

        Friend Sub Show(ByVal cellStyle As DataGridViewCellStyle)
            style = cellStyle
            FormatString = format
        End Sub

        Public Property FormatString As String
            Get
                Return format
            End Get
            Set(ByVal value As String)
                format = value
                If style IsNot Nothing AndAlso value IsNot Nothing Then style.Format = value
            End Set
        End Property
    End Class
End Namespace
