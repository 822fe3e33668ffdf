' Runs a data-maintenance pass over the company database, steered by flags on the UpdationClass
' argument. It first runs two count routines for SCHOOL companies. It then reloads settings into
' setupmodule, so later steps see the current currency formats and stock options. The
' CheckPermanent and update_Errors routines run only when DoStructure is set. Ledger and group
' balances, item balances, or both are then recomputed, using the server variants only when
' DataFrom is "server" and DoWithoutServer is false. Every pass ends by deleting wrong-date
' entries and logging a "Data Update" record.
Imports Google.Apis.Gmail.v1.Data
Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Imports CaldaTro
Imports CaldaTro.Services

Module WavesSelfDoctor
    Dim columnSql As String = String.Empty
    Dim autoDataType As String = String.Empty
    Dim doubleDatatype As String = String.Empty
    Dim textDataType As String = String.Empty
    Dim dateDataType As String = String.Empty
    Public Sub Updation_All_Accounting_Functions(ByVal myUpdattionClass As UpdationClass)

        If comptype = "SCHOOL" Then
            countscstobctotal()
            countstscobc()
        End If
        If comptype = "BRICKS" Then
        End If
        ' Settings must be loaded here, before the balance branches below read
        ' Setting.MaintainStockItems and Setting.BatchHeading.
        Dim sett = SettingsDataLoader.LoadSetups(connectionString)
        setupmodule.Setting = sett
        setupmodule.currencyFormat = sett.CurrencyFormat
        setupmodule.currencyFormatRounded = sett.CurrencyFormatRounded
        If myUpdattionClass.DoStructure Then
            CheckPermanentLedger()
            CheckPermanentAcGroup()
            CheckPermanentGodwon()
            CheckPermanentItemGroup()
            CheckPermanentArea()
            CheckPermanentRoute()
            CheckPermanentSeries()
            CheckPermanentHSN()

            update_ErrorsInLEDGERNAME()
            update_ErrorsInMDIS()
            update_ErrorsInDIS()
            update_ErrorsInItems()
            update_ErrorsInProbat()
            update_ErrorsInItemsGroups()
            update_ErrorsInSlipno()
            update_ErrorsInVouchers()
            update_ErrorsInMLID()
            update_ErrorsIn_HMSLOGIN()
            update_ErrorsInPendings()
            Errors_In_VoucherPosting()

        End If

        ' DoAccounts wins over DoInventory: with both set, only accounts are rebuilt. With neither
        ' set, the final Else rebuilds both accounts and items.
        If myUpdattionClass.DoAccounts Then
            If DataFrom = "server" And Not myUpdattionClass.DoWithoutServer Then

                Ledger_Balance_atDataUpdateOnlyServer("", "", True)
                update_AcGroups_atDataUpdateOnlyServer(True)

            Else
                Ledger_Balance_atDataUpdateOnly("", "", True)
                update_AcGroups_atDataUpdateOnly(True)
            End If
        ElseIf myUpdattionClass.DoInventory Then
            If Setting.MaintainStockItems = "Y" Then
                ' Duplicate batches are removed only when the trimmed heading is exactly "IMEI",
                ' "Size." or "Batch" and comptype does not contain "OPTICAL". For example, a
                ' heading of "Batch " with comptype "OPTICAL SHOP" skips the delete.
                If (Trim(Setting.BatchHeading) = "IMEI" Or Trim(Setting.BatchHeading) = "Size." Or Trim(Setting.BatchHeading) = "Batch") And InStr(comptype, "OPTICAL") = 0 Then Delete_DuplicateBatch()
                If DataFrom = "server" And Not myUpdattionClass.DoWithoutServer Then
                    Items_Balance_atDataUpdateOnlyServer(0, "", True)
                Else
                    Items_Balance_atDataUpdateOnly(0, "", True)


                End If

            End If

        Else
            If DataFrom = "server" And Not myUpdattionClass.DoWithoutServer Then
                Ledger_Balance_atDataUpdateOnlyServer("", "", True)
                update_AcGroups_atDataUpdateOnlyServer(True)
            Else
                Ledger_Balance_atDataUpdateOnly("", "", True)
                update_AcGroups_atDataUpdateOnly(True)
            End If
            If Setting.MaintainStockItems = "Y" Then
                ' Same duplicate-batch rule as the inventory-only branch, applied after the ledger
                ' and group balances are rebuilt.
                If (Trim(Setting.BatchHeading) = "IMEI" Or Trim(Setting.BatchHeading) = "Size." Or Trim(Setting.BatchHeading) = "Batch") And InStr(comptype, "OPTICAL") = 0 Then Delete_DuplicateBatch()
                If DataFrom = "server" And Not myUpdattionClass.DoWithoutServer Then
                    Items_Balance_atDataUpdateOnlyServer(0, "", True)
                Else
                    Items_Balance_atDataUpdateOnly(0, "", True)

                End If
            End If
        End If


        ' Runs whatever the flags are, after all the balance work.
        Delete_Wrong_Date_Entry()

        ' Logs the pass under the current compid with Misc2 set to "Last", after every other step
        ' has finished.
        LogIn_LogOut(New UserLogBookClass With {.WorkType = "Data Update", .Ext = compid, .TranType = "", .TranNo = "", .TranDt = "", .TranAmt = "0", .TranStatus = "", .TranParty = "", .Misc1 = "", .Misc2 = "Last", .Misc3 = "", .Misc4 = ""})

    End Sub

End Module
