' Stand-in for the StrataFrame attribute that gives an enum member its display text.
Namespace Tools

    ''' <summary>
    ''' The display text of an enum member.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Field)>
    Public Class EnumDisplayValueAttribute
        Inherits Attribute

        Public Sub New(ByVal displayValue As String)
            Me.DisplayValue = displayValue
        End Sub

        ''' <summary>
        ''' The text given to the member.
        ''' </summary>
        Public ReadOnly Property DisplayValue As String

    End Class

End Namespace
