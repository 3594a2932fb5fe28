''' <summary>
''' Settings that are shared throughout the application.
''' </summary>
Public Class AppSettings

    ''' <summary>
    ''' The path of the help file; by default the .chm named after the running program, beside it.
    ''' </summary>
    Public Shared Property HelpPath As String = System.IO.Path.ChangeExtension(System.Windows.Forms.Application.ExecutablePath, ".chm")

End Class
