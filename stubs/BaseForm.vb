' Stand-in for the StrataFrame base form: a Form that adds records to the business object it is given.
Namespace UI.Windows.Forms

    ''' <summary>
    ''' A form that edits one business object.
    ''' </summary>
    Public Class BaseForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The business object that the form edits.
        ''' </summary>
        Public Property PrimaryBusinessObject As Business.BusinessLayer

        ''' <summary>
        ''' Adds a new record to the form's business object.
        ''' </summary>
        Public Sub Add()
            PrimaryBusinessObject.Add()
        End Sub

    End Class

End Namespace
