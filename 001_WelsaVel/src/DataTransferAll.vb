Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Net.Mail
Imports ADODB
Imports System.IO

Partial Module DataTransferAll
    ''' <summary>
    ''' Extension of the source files, given without a leading dot because Marg_CopyFile inserts the
    ''' dot itself; for example "DBF" with pathFrom "C:\Src\" makes the first source
    ''' "C:\Src\MDIS.DBF".
    ''' </summary>
    Public pathFromExt As String
    ''' <summary>
    ''' Source folder that is joined directly to each file name, so it must end with a path
    ''' separator or the name fuses onto the folder and the copy fails.
    ''' </summary>
    Public pathFrom As String
    Public pathTo As String
    Public pathToExt As String
    Public importDateFrom As Date
    Public importDateTo As Date
    Public DbFrom As New OleDbConnection
    Public DbFromAdodb As New ADODB.Connection
    Private status As String = String.Empty
    Private conSql As New System.Data.OleDb.OleDbConnection
    Private Lid As String = String.Empty
    Private routId As String = String.Empty
    Private gcode As String = String.Empty
    Private arr As New Dictionary(Of String, String)
    Dim dtBratefen As New DataTable
    Private amountT, amountE, amountP, iDis, cash, credit, amtT, disc1, disc1amo As Double
    Private taxType As String
    Private taxamo, tax As Double
    Private rate_qty As Double
    Private rate_qty_dis As Double
    Private itmCode As Double
    Private itmCode_Name As String


    ''' <summary>
    ''' Copies twelve source tables into the application's DATA folder one after another, each under
    ''' a fixed .DBF name whatever pathFromExt is, while moving IndexUpdateForm's progress bar and
    ''' labels after every copy. The work runs on the calling thread, so the Refresh calls are what
    ''' repaint the form between copies.
    ''' </summary>
    Public Sub Marg_CopyFile()
        Try
            ' Refreshing before showing the panel makes the form paint first, so the labels below
            ' appear over an up-to-date window.
            IndexUpdateForm.Refresh()
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.lblTop.Text = "Copying Files"
            IndexUpdateForm.lblLeft.Text = "100"
            IndexUpdateForm.lblRight.Text = "0"
            ' The progress increments across all steps add up to 100, so a bar starting at 0 ends
            ' at exactly 100. If the bar already holds a value, the total can pass the bar's
            ' Maximum. Setting Value above Maximum throws, which lands in the Catch as a path
            ' error.
            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value + 10)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.Refresh()

            ' Destination names are fixed, so a later step that reads DATA\MDIS.DBF finds this
            ' table whatever the source was called.
            filename = My.Application.Info.DirectoryPath & "\DATA\MDIS.DBF"
            ' A new late-bound Scripting.FileSystemObject is created for each copy, so the
            ' copyfile call is resolved at run time and its casing does not matter.
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' FileSystemObject.CopyFile overwrites an existing destination by default, so each run
            ' replaces the previous DATA copy rather than failing on it.
            FileSystemObject.copyfile(pathFrom & "MDIS." & pathFromExt, filename)

            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value + 10)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "10"
            IndexUpdateForm.Refresh()

            filename = My.Application.Info.DirectoryPath & "\DATA\ORD.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' Source and destination names differ here (ORDER becomes ORD.DBF), as they do for
            ' SUPPORT, ACGROUP, GLEDGER and SALETYPE, so changing a destination name means
            ' updating every reader of DATA.
            FileSystemObject.copyfile(pathFrom & "ORDER." & pathFromExt, filename)

            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value + 10)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "20"
            IndexUpdateForm.Refresh()

            filename = My.Application.Info.DirectoryPath & "\DATA\SUPP.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & "SUPPORT." & pathFromExt, filename)

            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value + 10)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "30"
            IndexUpdateForm.Refresh()

            filename = My.Application.Info.DirectoryPath & "\DATA\ACGR.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & "ACGROUP." & pathFromExt, filename)

            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value + 10)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "40"
            IndexUpdateForm.Refresh()

            filename = My.Application.Info.DirectoryPath & "\DATA\PRO.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & "PRO." & pathFromExt, filename)

            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value + 10)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "50"
            IndexUpdateForm.Refresh()

            filename = My.Application.Info.DirectoryPath & "\DATA\RATE.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & "RATE." & pathFromExt, filename)

            ' This step adds nothing to the bar, which stays at the 60 reached after PRO, matching
            ' the "60" written to lblRight.
            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "60"
            IndexUpdateForm.Refresh()

            filename = My.Application.Info.DirectoryPath & "\DATA\PROBAT.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & "PROBAT." & pathFromExt, filename)

            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value + 10)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "70"
            IndexUpdateForm.Refresh()

            filename = My.Application.Info.DirectoryPath & "\DATA\DIS.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & "DIS." & pathFromExt, filename)

            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value + 10)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "80"
            IndexUpdateForm.Refresh()

            filename = My.Application.Info.DirectoryPath & "\DATA\VOUC.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' The general ledger file is stored as VOUC.DBF, a name unrelated to its source name.
            FileSystemObject.copyfile(pathFrom & "GLEDGER." & pathFromExt, filename)

            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value + 10)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "90"
            IndexUpdateForm.Refresh()

            filename = My.Application.Info.DirectoryPath & "\DATA\SALTYP.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & "SALETYPE." & pathFromExt, filename)

            ' The last two copies each add 5 instead of 10, taking the bar from 90 to 95 and then
            ' to 100. mainform is refreshed here as well, so the main window does not look frozen
            ' during the final copies.
            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value + 5)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "95"
            mainform.Refresh()
            IndexUpdateForm.Refresh()

            filename = My.Application.Info.DirectoryPath & "\DATA\SLIPNO.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & "SLIPNO." & pathFromExt, filename)

            IndexUpdateForm.ProgressBar1.Value = (IndexUpdateForm.ProgressBar1.Value + 5)
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "100"
            mainform.Refresh()
            IndexUpdateForm.Refresh()

        Catch ex As Exception
            ' Any failure ends the routine here, whether a missing source, a locked destination or
            ' a progress value out of range. Files copied before the failure stay in DATA, and the
            ' files after it are not copied. The message does not say which step failed.
            MsgBox("File/Path Error")
        End Try
    End Sub
End Module
