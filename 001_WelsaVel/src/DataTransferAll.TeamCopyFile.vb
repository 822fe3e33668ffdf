' Copies ten DBF tables from a source folder into the application's DATA folder, giving each a new
' name on arrival, while driving the progress panel on IndexUpdateForm. Each step reuses the
' shared filename and FileSystemObject variables, copies one file, then advances the bar and
' labels and repaints. The first exception stops the sequence and shows one message box, and files
' already copied stay in place. pathFrom, and pathFromExt for most files, must be set before the
' call.
Imports System
Imports WelsaVel.Module1
Imports VB = Microsoft.VisualBasic
Partial Module DataTransferAll

    Sub Team_CopyFile()
        IndexUpdateForm.Refresh()
        ' The panel is shown and its labels reset before any copy starts, and lblRight then steps
        ' from 10 to 90 as copies finish.
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.lblTop.Text = "Copying Files"
        IndexUpdateForm.lblLeft.Text = "100"
        IndexUpdateForm.lblRight.Text = "0"

        Try
            ' The bar is not reset here, so its final value depends on what it held on entry. Ten
            ' +10 steps run in total, and setting Value above the bar's Maximum throws
            ' ArgumentOutOfRangeException, which lands in the Catch.
            IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 10
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            ' The copies run synchronously on the UI thread, so an explicit Refresh is the only
            ' way the new percentage gets painted between steps.
            IndexUpdateForm.Refresh()
            ' Every destination is under the executable's folder, and the DATA subfolder must
            ' already exist. CopyFile overwrites an existing target by default.
            filename = My.Application.Info.DirectoryPath & "\DATA\" & "SALE.DBF"
            ' A new late-bound COM object replaces the shared variable at each step, so the
            ' copyfile call needs Option Strict Off.
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' With pathFrom "C:\Src\" and pathFromExt "CO1", the source is "C:\Src\CO1\SIHDR.DBF",
            ' and it is written as DATA\SALE.DBF.
            FileSystemObject.copyfile(pathFrom & pathFromExt & "\" & "SIHDR.DBF", filename)
            IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 10
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "10"
            IndexUpdateForm.Refresh()
            filename = My.Application.Info.DirectoryPath & "\DATA\" & "PURCH.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & pathFromExt & "\" & "PIHDR.DBF", filename)
            IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 10
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "20"
            IndexUpdateForm.Refresh()
            filename = My.Application.Info.DirectoryPath & "\DATA\" & "SALER.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & pathFromExt & "\" & "SRHDR.DBF", filename)
            IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 10
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "30"
            IndexUpdateForm.Refresh()
            filename = My.Application.Info.DirectoryPath & "\DATA\" & "ORDER.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' This source skips pathFromExt and adds no separator, so pathFrom must end in a
            ' backslash. For example, "C:\Src\" gives "C:\Src\CUSTOMER.DBF".
            FileSystemObject.copyfile(pathFrom & "CUSTOMER.DBF", filename)
            IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 10
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "40"
            IndexUpdateForm.Refresh()
            filename = My.Application.Info.DirectoryPath & "\DATA\" & "ACCOUNT.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & "ACCOUNT.DBF", filename)
            IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 10
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "40"
            IndexUpdateForm.Refresh()
            filename = My.Application.Info.DirectoryPath & "\DATA\" & "PRO.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & pathFromExt & "\" & "PRODUCT.DBF", filename)
            IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 10
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "50"
            IndexUpdateForm.Refresh()
            filename = My.Application.Info.DirectoryPath & "\DATA\" & "SUPPORT.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & pathFromExt & "\" & "GROUP.DBF", filename)
            ' This step leaves the bar value unchanged, while lblRight still advances to 60.
            IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "60"
            IndexUpdateForm.Refresh()
            filename = My.Application.Info.DirectoryPath & "\DATA\" & "PROBAT.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & pathFromExt & "\" & "LOT.DBF", filename)
            IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 10
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "70"
            IndexUpdateForm.Refresh()
            filename = My.Application.Info.DirectoryPath & "\DATA\" & "DIS.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(pathFrom & pathFromExt & "\" & "STOCK.DBF", filename)
            IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 10
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "80"
            IndexUpdateForm.Refresh()
            filename = My.Application.Info.DirectoryPath & "\DATA\" & "VOUC.DBF"
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' This is the final copy. Like CUSTOMER and ACCOUNT, it is read directly from
            ' pathFrom.
            FileSystemObject.copyfile(pathFrom & "GRLEDGER.DBF", filename)
            IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 10
            IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
            IndexUpdateForm.lblRight.Text = "90"
            IndexUpdateForm.Refresh()
            ' Both forms are repainted once all copies succeed. Nothing here hides the progress
            ' panel.
            mainform.Refresh()
            IndexUpdateForm.Refresh()

        Catch ex As Exception
            ' A missing source, a locked target, a failed COM creation or a progress overflow all
            ' end here. The details in ex are not shown, and the remaining files are not copied.
            MsgBox("ERROR FOUND AT FILE COPY PROCESS")
        End Try
    End Sub

End Module
