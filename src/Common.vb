Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.Tools
Imports MicroFour.StrataFrame.UI.Windows.Forms
Imports System.Windows.Forms
Imports System.ComponentModel

''' <summary>
''' Contains constants, enumerations and helper functions which are reused throughout the application.
''' </summary>
Public Class Common

    Private Shared DummyForm As Form

    ''' <summary>
    ''' Adds a new record on the form and checks each source column against the excluded columns.
    ''' </summary>
    Public Shared Sub CopyToFormFields(ByVal sourceBo As BusinessLayer, ByVal destBo As BusinessLayer, ByVal form As BaseForm, ByVal columnsToExclude() As String)
        form.Add()

        ' loop through the columns in the source bo looking for matching columns in the dest bo
        For Each colName As String In sourceBo.AllFieldsList
            For Each excludeCol As String In columnsToExclude
                If String.Compare(excludeCol, colName, True) = 0 Then
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Copy field values to the dest based on matching column names.
    ''' </summary>
    Public Shared Sub CopyBoFields(ByVal sourceBo As BusinessLayer, ByVal destBo As BusinessLayer, ByVal columnsToInclude As String(), ByVal columnsToExclude As String())
        Dim bContinue As Boolean

        ' With no source rows nothing is copied, and the destination is left as it was.
        If sourceBo.Count > 0 Then

            ' copy every field
            If columnsToInclude Is Nothing Then
                ' loop through the columns in the source bo looking for matching columns in the dest bo
                For Each colName As String In sourceBo.AllFieldsList

                    bContinue = False
                    ' columnsToExclude is always enumerated here, so it must not be Nothing; pass
                    ' an empty array to exclude nothing.
                    For Each excludeCol As String In columnsToExclude
                        ' Column names match case-insensitively, so "Amount" excludes "AMOUNT".
                        If String.Compare(excludeCol, colName, True) = 0 Then
                            bContinue = True
                            Exit For
                        End If
                    Next

                    If Not bContinue Then
                        ' Only the current row is copied; the destination must have a current row
                        ' containing every column it receives.
                        destBo.CurrentRow(colName) = sourceBo.CurrentRow(colName)
                    End If
                Next

            Else
                ' copy only the listed fields
                For Each colName As String In columnsToInclude
                    destBo.CurrentRow(colName) = sourceBo.CurrentRow(colName)
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows the application help file on the specified topic using specified navigator.
    ''' </summary>
    Public Overloads Shared Sub ShowHelp(ByVal navigator As HelpNavigator, Optional ByVal args As Object = "")
        ' The help call needs a parent control, so one hidden form is created on first use and
        ' reused; CreateControl forces its handle to exist before it is passed.
        If DummyForm Is Nothing Then
            DummyForm = New Form()
            DummyForm.CreateControl()
        End If
        ' args defaults to an empty string; with HelpId values the caller passes the numeric topic
        ' id for the chosen navigator.
        Help.ShowHelp(DummyForm, Base.AppSettings.HelpPath, navigator, args)
    End Sub

    Public Shared ReadOnly Property ExportText As String
        Get
            ' File dialog filter text: description, then "|", then the pattern.
            Return "Export (*.csv)|*.csv"
        End Get
    End Property

    Public Shared ReadOnly Property CapitalText As String
        Get
            Return "CAPITAL"
        End Get
    End Property

    ''' <summary>
    ''' Returns the specified text contained in a file, null if file/text cannot be found.
    ''' </summary>
    ''' <param name="currentAssembly">The assembly where the file resides.</param>
    Public Shared Function GetResourceContent(ByVal filename As String, Optional ByVal currentAssembly As System.Reflection.Assembly = Nothing) As String
        Dim result As String = Nothing
        Dim resStream As System.IO.Stream

        If currentAssembly Is Nothing Then
            currentAssembly = System.Reflection.Assembly.GetEntryAssembly
        End If

        ' Name is assembly name, ".Resources.Txt." and filename, so assembly "App" and "Intro.txt"
        ' give "App.Resources.Txt.Intro.txt".
        resStream = currentAssembly.GetManifestResourceStream(currentAssembly.GetName.Name + ".Resources.Txt." + filename)
        ' A missing resource gives Nothing here, and the function then returns Nothing instead of
        ' throwing.
        If resStream IsNot Nothing Then
            Dim reader As New System.IO.StreamReader(resStream)
            result = reader.ReadToEnd
            reader.Close()
            reader.Dispose()
        End If

        Return result

    End Function

End Class

Public Enum DatabaseStatus
    <EnumDisplayValue("DatabaseOk")>
    OK
    <EnumDisplayValue("DatabaseNotFound")>
    DatabaseNotFound
    <EnumDisplayValue("CannotIdentifyDatabase")>
    InvalidFormat
    <EnumDisplayValue("NotAppDatabase")>
    NotAppDatabase
    <EnumDisplayValue("IncorrectDatabaseVersion")>
    NeedsUpgrade
    <EnumDisplayValue("ConversionComplete")>
    ConversionComplete
    <EnumDisplayValue("MissingVersionInfo")>
    MissingVersionInfo
    <EnumDisplayValue("ConnectionError")>
    ConnectionError
End Enum

Public Enum DatabaseSelectionMode
    <EnumDisplayValue("Standard: Single GST Haven Database")>
    SingleDb
    <EnumDisplayValue("Advanced: Use File Open")>
    OpenAny
End Enum

Public Enum FileType
    ''' <summary>
    ''' Values start at 1, so 0 is no file type.
    ''' </summary>
    <EnumDisplayValue("Database")> Database = 1
    <EnumDisplayValue("Backup")> Backup = 2
    <EnumDisplayValue("Custom")> Other = 3
End Enum

''' <summary>
''' The enumeration provides unique numeric IDs for forms/controls for HELP mapping purposes.
''' </summary>
''' <remarks>
''' Do not loookup the text value, only the DESCRIPTION contains the ID in the help file.
''' Item name should closely match the form/control WHATSTHIS property for that particular form/control.
''' </remarks>
Public Enum HelpId
    ''' <summary>
    ''' These numbers are the topic ids in the help file; changing one breaks that form's help link.
    ''' </summary>
    Welcome = 10000010
    Overview = 10000020
    Transactions = 10000030
    Reports = 10000040
    BAS = 10000050
    Setup = 10000060
    ScreenMain = 10000070
    Period = 10000080
    ViewEnterTransactions = 10000090
    Filter = 10000100
    FindSortingTransactions = 10000110
    AcquisitionDataEntry = 10000120
    SplitExpenseDataEntry = 10000130
    SuppliesDataEntry = 10000140
    ReportsViewPrint = 10000150
    ExportReport = 10000160
    BasGeneration = 10000170
    LodgingBas = 10000180
    Settings = 10000190
    Accounts = 10000200
    TaxCode = 10000210
    Backup = 10000220
    RestoringBackup = 10000230

    ''' <summary>
    ''' This second group uses a separate, lower numbering range.
    ''' </summary>
    InvoiceWid = 9100
    ViewInvTransactions = 9200
    InvoiceDataEntry = 9300
    Customer = 9400

End Enum

Public Enum RegKeys
    <EnumDisplayValue("ReportPreviewForm")> ReportPreviewForm = 1
    <EnumDisplayValue("TransactionBrowseDialog")> TransactionBrowseDialog = 2
    <EnumDisplayValue("DataFilePath")> DataFilePath = 3
    <EnumDisplayValue("DatabseSelectionMode")> DatabseSelectionMode = 4
    <EnumDisplayValue("FirstStart")> FirstStart = 5
End Enum

Public Enum SearchTransactionRecordType As Integer
    <EnumDisplayValue("Expenses")> Expenses = 1
    <EnumDisplayValue("Income")> Income = 2
End Enum

Public Enum ErrorCodes
    ''' <summary>
    ''' No explicit values, so General is 0 and the rest follow in order.
    ''' </summary>
    <EnumDisplayValue("ErrorGeneral")> General
    <EnumDisplayValue("ErrorCannotConnect")> CannotConnect
    <EnumDisplayValue("FatalNoMessage")> FatalNoMessage
    <EnumDisplayValue("FatalWithMessage")> FatalWithMessage
End Enum
