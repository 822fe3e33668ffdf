' Binds stock transaction lines, account vouchers and pay-mode rows to OleDb commands through
' three pairs of routines. Each Setup routine adds a command's parameters once, in the positional
' order its command text expects, with placeholder values. The matching Update routine then
' overwrites each of those parameters by name from a single record. So a caller runs Setup once
' per command and Update before each execution, which lets one prepared command be reused across
' many records. Date text is turned into DateTime values: optional dates that are blank or
' unreadable become database nulls, while required dates are converted directly and throw on bad
' input.
Partial Module transactionmodule
    ''' <summary>
    ''' Adds every parameter of a stock transaction line in the order the command text expects.
    ''' OleDb binds parameters by position and ignores their names, so adding, removing or
    ''' reordering a line here shifts every later value into the wrong column. The values here are
    ''' only initial ones, and UpdateDisParameterValues assigns each of them. Calling this twice on
    ''' one command adds a second copy of every parameter.
    ''' </summary>
    Private Sub SetupDisParameters(cmd As OleDb.OleDbCommand)
        ' @unid binds to the first placeholder of the command text. This routine adds 103
        ' parameters, so the command text must supply 103 placeholders in this same order for each
        ' value to reach its intended column.
        cmd.Parameters.AddWithValue("@unid", "")
        cmd.Parameters.AddWithValue("@flg", "")
        ' @flg and @flag are separate parameters filled from .Flg and .Flag. Both start as
        ' strings, so swapping them here would exchange the two values silently, with no error.
        cmd.Parameters.AddWithValue("@flag", "")
        cmd.Parameters.AddWithValue("@vcn", "")
        ' Date parameters start as database nulls rather than as a placeholder date.
        cmd.Parameters.AddWithValue("@date", DBNull.Value)
        cmd.Parameters.AddWithValue("@voucher", 0.0)
        cmd.Parameters.AddWithValue("@codep", "")
        cmd.Parameters.AddWithValue("@code", "")
        cmd.Parameters.AddWithValue("@pack", "")
        cmd.Parameters.AddWithValue("@ssex", "")
        cmd.Parameters.AddWithValue("@nera", "")
        cmd.Parameters.AddWithValue("@qty", 0.0)
        cmd.Parameters.AddWithValue("@free", 0.0)
        cmd.Parameters.AddWithValue("@wtQty", 0.0)
        cmd.Parameters.AddWithValue("@htQty", 0.0)
        cmd.Parameters.AddWithValue("@lnQty", 0.0)
        cmd.Parameters.AddWithValue("@pcsQty", 0.0)
        cmd.Parameters.AddWithValue("@qtyOnUnit", 0.0)
        cmd.Parameters.AddWithValue("@sed", 0.0)
        cmd.Parameters.AddWithValue("@mrp", 0.0)
        cmd.Parameters.AddWithValue("@rate", 0.0)
        cmd.Parameters.AddWithValue("@lprate", 0.0)
        cmd.Parameters.AddWithValue("@sfrate", 0.0)
        cmd.Parameters.AddWithValue("@disc1", 0.0)
        cmd.Parameters.AddWithValue("@discamo1", 0.0)
        cmd.Parameters.AddWithValue("@disc2", 0.0)
        cmd.Parameters.AddWithValue("@discamo2", 0.0)
        cmd.Parameters.AddWithValue("@vdisT1", 0.0)
        cmd.Parameters.AddWithValue("@svdis", 0.0)
        cmd.Parameters.AddWithValue("@vdisT2", 0.0)
        cmd.Parameters.AddWithValue("@svdis1", 0.0)
        cmd.Parameters.AddWithValue("@vdisamo", 0.0)
        cmd.Parameters.AddWithValue("@addis", 0.0)
        cmd.Parameters.AddWithValue("@bddis", 0.0)
        cmd.Parameters.AddWithValue("@addisamo", 0.0)
        cmd.Parameters.AddWithValue("@bddisamo", 0.0)
        cmd.Parameters.AddWithValue("@abcsamo", 0.0)
        cmd.Parameters.AddWithValue("@othexp", 0.0)
        cmd.Parameters.AddWithValue("@batch", "")
        cmd.Parameters.AddWithValue("@exp", DBNull.Value)
        cmd.Parameters.AddWithValue("@mfd", DBNull.Value)
        cmd.Parameters.AddWithValue("@mfrmisc1", "")
        cmd.Parameters.AddWithValue("@ssta", 0.0)
        cmd.Parameters.AddWithValue("@tax", 0.0)
        cmd.Parameters.AddWithValue("@sstaamo", 0.0)
        cmd.Parameters.AddWithValue("@igstt", 0.0)
        cmd.Parameters.AddWithValue("@igstp", 0.0)
        cmd.Parameters.AddWithValue("@sgstt", 0.0)
        cmd.Parameters.AddWithValue("@sgstp", 0.0)
        cmd.Parameters.AddWithValue("@cgstt", 0.0)
        cmd.Parameters.AddWithValue("@cgstp", 0.0)
        cmd.Parameters.AddWithValue("@lbtp", 0.0)
        cmd.Parameters.AddWithValue("@lbta", 0.0)
        cmd.Parameters.AddWithValue("@rate_qty", 0.0)
        cmd.Parameters.AddWithValue("@rate_qty_dis", 0.0)
        cmd.Parameters.AddWithValue("@amount", 0.0)
        ' The spellings @ammmount here and @godwon below must match the strings in
        ' UpdateDisParameterValues character for character, because that method finds each
        ' parameter by this text. A rename has to be made in both places.
        cmd.Parameters.AddWithValue("@ammmount", 0.0)
        cmd.Parameters.AddWithValue("@misc1", "")
        cmd.Parameters.AddWithValue("@misc2", "")
        cmd.Parameters.AddWithValue("@misc3", "")
        cmd.Parameters.AddWithValue("@mfritem", "")
        cmd.Parameters.AddWithValue("@godwon", "")
        cmd.Parameters.AddWithValue("@clmamt", 0.0)
        cmd.Parameters.AddWithValue("@clmqty", 0.0)
        cmd.Parameters.AddWithValue("@rem1", "")
        cmd.Parameters.AddWithValue("@rem2", "")
        cmd.Parameters.AddWithValue("@rem3", "")
        cmd.Parameters.AddWithValue("@rem4", "")
        cmd.Parameters.AddWithValue("@rem5", "")
        cmd.Parameters.AddWithValue("@rem6", "")
        cmd.Parameters.AddWithValue("@rem7", "")
        cmd.Parameters.AddWithValue("@rem8", "")
        cmd.Parameters.AddWithValue("@sph", "")
        cmd.Parameters.AddWithValue("@cyl", "")
        cmd.Parameters.AddWithValue("@axis", "")
        cmd.Parameters.AddWithValue("@addd", "")
        cmd.Parameters.AddWithValue("@bedyn", "")
        cmd.Parameters.AddWithValue("@bedonp", 0.0)
        cmd.Parameters.AddWithValue("@assval", 0.0)
        cmd.Parameters.AddWithValue("@bedp", 0.0)
        cmd.Parameters.AddWithValue("@beda", 0.0)
        cmd.Parameters.AddWithValue("@ecessp", 0.0)
        cmd.Parameters.AddWithValue("@ecessa", 0.0)
        cmd.Parameters.AddWithValue("@hecessp", 0.0)
        cmd.Parameters.AddWithValue("@hecessa", 0.0)
        cmd.Parameters.AddWithValue("@exiamo", 0.0)
        cmd.Parameters.AddWithValue("@mr", "")
        cmd.Parameters.AddWithValue("@area", "")
        cmd.Parameters.AddWithValue("@rout", "")
        cmd.Parameters.AddWithValue("@asm", "")
        cmd.Parameters.AddWithValue("@rsm", "")
        cmd.Parameters.AddWithValue("@misc4", "")
        cmd.Parameters.AddWithValue("@misc5", "")
        cmd.Parameters.AddWithValue("@ceby", "")
        ' @cedt and @cmdt start as plain strings, not as database nulls like the date slots above,
        ' and they stay strings through the update.
        cmd.Parameters.AddWithValue("@cedt", "")
        cmd.Parameters.AddWithValue("@cmby", "")
        cmd.Parameters.AddWithValue("@cmdt", "")
        cmd.Parameters.AddWithValue("@uncheck", "")
        cmd.Parameters.AddWithValue("@mtype", "")
        ' This is the only Boolean parameter in this set; the other numeric ones start as Double.
        cmd.Parameters.AddWithValue("@isbachat", False)
        cmd.Parameters.AddWithValue("@cardno", "")
        cmd.Parameters.AddWithValue("@challan", "")
        cmd.Parameters.AddWithValue("@cdate", DBNull.Value)
    End Sub

    ''' <summary>
    ''' Copies one record into the parameters made by SetupDisParameters. Each name is looked up in
    ''' the collection, so a name that setup did not add throws. dis and its Quantity, Discount,
    ''' Taxes and ExciseDuty members must not be Nothing, because their fields are read without
    ''' checks.
    ''' </summary>
    Private Sub UpdateDisParameterValues(cmd As OleDb.OleDbCommand, dis As DisTransactionClass)
        ' Every one of the 103 parameters added by SetupDisParameters is assigned below. So after
        ' a run that completes, no parameter still holds its setup placeholder.
        With dis

            ' If any later line throws, the parameters after it keep the values of the previous
            ' record.
            cmd.Parameters("@unid").Value = .Unid
            cmd.Parameters("@flg").Value = .Flg
            cmd.Parameters("@flag").Value = .Flag
            cmd.Parameters("@vcn").Value = .Vcn
            ' Unlike the expiry, manufacture and @cdate values, the transaction date has no null
            ' fallback. A value Convert.ToDateTime cannot read throws here.
            cmd.Parameters("@date").Value = Convert.ToDateTime(.Date)
            cmd.Parameters("@voucher").Value = .Voucher
            cmd.Parameters("@codep").Value = .Codep
            cmd.Parameters("@code").Value = .Code
            cmd.Parameters("@pack").Value = .Pack
            cmd.Parameters("@ssex").Value = .Ssex
            cmd.Parameters("@nera").Value = .Nera

            cmd.Parameters("@qty").Value = .Quantity.Qty
            cmd.Parameters("@free").Value = .Quantity.Free
            cmd.Parameters("@wtQty").Value = .Quantity.WtQty
            cmd.Parameters("@htQty").Value = .Quantity.HtQty
            cmd.Parameters("@lnQty").Value = .Quantity.LnQty
            cmd.Parameters("@pcsQty").Value = .Quantity.PcsQty
            cmd.Parameters("@qtyOnUnit").Value = .Quantity.QtyOnUnit

            cmd.Parameters("@sed").Value = .Sed
            cmd.Parameters("@mrp").Value = .Mrp
            cmd.Parameters("@rate").Value = .Rate
            cmd.Parameters("@lprate").Value = .Lprate
            cmd.Parameters("@sfrate").Value = .Sfrate

            cmd.Parameters("@disc1").Value = .Discount.Disc1
            cmd.Parameters("@discamo1").Value = .Discount.Discamo1
            cmd.Parameters("@disc2").Value = .Discount.Disc2
            cmd.Parameters("@discamo2").Value = .Discount.Discamo2
            cmd.Parameters("@vdisT1").Value = .Discount.VdisT1
            cmd.Parameters("@svdis").Value = .Discount.Svdis
            cmd.Parameters("@vdisT2").Value = .Discount.VdisT2
            cmd.Parameters("@svdis1").Value = .Discount.Svdis1
            cmd.Parameters("@vdisamo").Value = .Discount.Vdisamo
            cmd.Parameters("@addis").Value = .Discount.Addis
            cmd.Parameters("@bddis").Value = .Discount.Bddis
            cmd.Parameters("@addisamo").Value = .Discount.Addisamo
            cmd.Parameters("@bddisamo").Value = .Discount.Bddisamo
            cmd.Parameters("@abcsamo").Value = .Discount.Abcsamo

            cmd.Parameters("@othexp").Value = .Othexp
            cmd.Parameters("@batch").Value = .Batch

            ' For a string, comparing with Nothing also matches the empty string. A blank value,
            ' or text that IsDate rejects, is stored as a database null instead of making
            ' Convert.ToDateTime throw.
            cmd.Parameters("@exp").Value = If(.Exp <> Nothing AndAlso IsDate(.Exp), Convert.ToDateTime(.Exp), DBNull.Value)
            ' The manufacture date follows the same blank-to-null rule as the expiry date.
            cmd.Parameters("@mfd").Value = If(.Mfd <> Nothing AndAlso IsDate(.Mfd), Convert.ToDateTime(.Mfd), DBNull.Value)
            cmd.Parameters("@mfrmisc1").Value = .Mfrmisc1

            cmd.Parameters("@ssta").Value = .Taxes.Ssta
            cmd.Parameters("@tax").Value = .Taxes.Tax
            cmd.Parameters("@sstaamo").Value = .Taxes.Sstaamo
            cmd.Parameters("@igstt").Value = .Taxes.Igstt
            cmd.Parameters("@igstp").Value = .Taxes.Igstp
            cmd.Parameters("@sgstt").Value = .Taxes.Sgstt
            cmd.Parameters("@sgstp").Value = .Taxes.Sgstp
            cmd.Parameters("@cgstt").Value = .Taxes.Cgstt
            cmd.Parameters("@cgstp").Value = .Taxes.Cgstp
            cmd.Parameters("@lbtp").Value = .Taxes.Lbtp
            cmd.Parameters("@lbta").Value = .Taxes.Lbta

            ' @rate_qty through @ammmount are copied as they are stored on dis. Nothing here works
            ' them out from rate, quantity or discount, so the caller must compute them before
            ' this call.
            cmd.Parameters("@rate_qty").Value = .Rate_qty
            cmd.Parameters("@rate_qty_dis").Value = .Rate_qty_dis
            cmd.Parameters("@amount").Value = .Amount
            cmd.Parameters("@ammmount").Value = .Ammmount
            cmd.Parameters("@misc1").Value = .Misc1
            cmd.Parameters("@misc2").Value = .Misc2
            cmd.Parameters("@misc3").Value = .Misc3
            cmd.Parameters("@mfritem").Value = .Mfritem
            cmd.Parameters("@godwon").Value = .Godwon
            cmd.Parameters("@clmamt").Value = .Clmamt
            cmd.Parameters("@clmqty").Value = .Clmqty
            cmd.Parameters("@rem1").Value = .Rem1
            cmd.Parameters("@rem2").Value = .Rem2
            cmd.Parameters("@rem3").Value = .Rem3
            cmd.Parameters("@rem4").Value = .Rem4
            cmd.Parameters("@rem5").Value = .Rem5
            cmd.Parameters("@rem6").Value = .Rem6
            cmd.Parameters("@rem7").Value = .Rem7
            cmd.Parameters("@rem8").Value = .Rem8
            cmd.Parameters("@sph").Value = .Sph
            cmd.Parameters("@cyl").Value = .Cyl
            cmd.Parameters("@axis").Value = .Axis
            cmd.Parameters("@addd").Value = .Addd
            ' @bedyn is the one excise value that setup starts as a string; the rest of the excise
            ' group from @bedonp to @exiamo starts as Double.
            cmd.Parameters("@bedyn").Value = .ExciseDuty.Bedyn
            cmd.Parameters("@bedonp").Value = .ExciseDuty.Bedonp
            cmd.Parameters("@assval").Value = .ExciseDuty.Assval
            cmd.Parameters("@bedp").Value = .ExciseDuty.Bedp
            cmd.Parameters("@beda").Value = .ExciseDuty.Beda
            cmd.Parameters("@ecessp").Value = .ExciseDuty.Ecessp
            cmd.Parameters("@ecessa").Value = .ExciseDuty.Ecessa
            cmd.Parameters("@hecessp").Value = .ExciseDuty.Hecessp
            cmd.Parameters("@hecessa").Value = .ExciseDuty.Hecessa
            cmd.Parameters("@exiamo").Value = .ExciseDuty.Exiamo
            cmd.Parameters("@mr").Value = .Mr
            cmd.Parameters("@area").Value = .Area
            cmd.Parameters("@rout").Value = .Rout
            cmd.Parameters("@asm").Value = .Asm
            cmd.Parameters("@rsm").Value = .Rsm
            cmd.Parameters("@misc4").Value = .Misc4
            cmd.Parameters("@misc5").Value = .Misc5
            cmd.Parameters("@ceby").Value = .Ceby
            cmd.Parameters("@cedt").Value = .Cedt
            cmd.Parameters("@cmby").Value = .Cmby
            cmd.Parameters("@cmdt").Value = .Cmdt
            cmd.Parameters("@uncheck").Value = .Uncheck
            cmd.Parameters("@mtype").Value = .Mtype
            cmd.Parameters("@isbachat").Value = .Isbachat
            cmd.Parameters("@cardno").Value = .Cardno
            cmd.Parameters("@challan").Value = .Challan
            ' @cdate follows the same blank-to-null rule; @cedt and @cmdt above are passed through
            ' as they are, with no conversion.
            cmd.Parameters("@cdate").Value = If(.Cdate <> Nothing AndAlso IsDate(.Cdate), Convert.ToDateTime(.Cdate), DBNull.Value)
        End With
    End Sub

    ''' <summary>
    ''' Adds the 36 voucher parameters in the positional order the voucher command text expects,
    ''' using string, Double or null placeholders. As with the stock line set, position rather than
    ''' name decides binding. UpdateVoucherParameterValues assigns all 36 by name, and calling this
    ''' twice on one command adds every parameter a second time.
    ''' </summary>
    Private Sub SetupVoucherParameters(cmd As OleDb.OleDbCommand)
        cmd.Parameters.AddWithValue("@unid", "")
        cmd.Parameters.AddWithValue("@vchno", 0.0)
        cmd.Parameters.AddWithValue("@voucher", 0.0)
        cmd.Parameters.AddWithValue("@pcode", "")
        ' @e_date starts as a database null. The update later stores either a converted DateTime
        ' or a null here, depending on whether the entry date text can be read.
        cmd.Parameters.AddWithValue("@e_date", DBNull.Value)
        cmd.Parameters.AddWithValue("@cd", "")
        cmd.Parameters.AddWithValue("@debit", 0.0)
        cmd.Parameters.AddWithValue("@credit", 0.0)
        cmd.Parameters.AddWithValue("@pcode1", "")
        cmd.Parameters.AddWithValue("@ceby", "")
        ' @cdt and @mdt start as strings, and the update copies them without conversion, unlike
        ' @e_date.
        cmd.Parameters.AddWithValue("@cdt", "")
        cmd.Parameters.AddWithValue("@cmby", "")
        cmd.Parameters.AddWithValue("@mdt", "")
        cmd.Parameters.AddWithValue("@e_no", "")
        cmd.Parameters.AddWithValue("@eno", "")
        cmd.Parameters.AddWithValue("@book", "")
        cmd.Parameters.AddWithValue("@type", "")
        cmd.Parameters.AddWithValue("@remark", "")
        cmd.Parameters.AddWithValue("@remark1", "")
        cmd.Parameters.AddWithValue("@mr", "")
        cmd.Parameters.AddWithValue("@syncs", "")
        cmd.Parameters.AddWithValue("@gene1", "")
        cmd.Parameters.AddWithValue("@ccode", "")
        cmd.Parameters.AddWithValue("@icode", "")
        cmd.Parameters.AddWithValue("@iqty", 0.0)
        cmd.Parameters.AddWithValue("@irate", 0.0)
        cmd.Parameters.AddWithValue("@no5", "")
        cmd.Parameters.AddWithValue("@ordno", "")
        cmd.Parameters.AddWithValue("@pdc", "")
        cmd.Parameters.AddWithValue("@entryNo", "")
        ' @entrySno is the only parameter in this set whose placeholder is the Integer 0. The
        ' other parameters that start numeric use the Double 0.0.
        cmd.Parameters.AddWithValue("@entrySno", 0)
        cmd.Parameters.AddWithValue("@remark3", "")
        cmd.Parameters.AddWithValue("@no1", "")
        cmd.Parameters.AddWithValue("@chqno", "")
        cmd.Parameters.AddWithValue("@bankn", "")
        cmd.Parameters.AddWithValue("@bankb", "")
    End Sub

    ''' <summary>
    ''' Fills the parameters made by SetupVoucherParameters from one voucher. vch must not be
    ''' Nothing, and every name used here must have been added by that setup.
    ''' </summary>
    Private Sub UpdateVoucherParameterValues(cmd As OleDb.OleDbCommand, vch As AccountVoucherClass)
        ' With evaluates vch once, so every member read below comes from the same voucher object.
        ' If a line throws partway, the parameters after it keep the previous voucher's values.
        With vch
            cmd.Parameters("@unid").Value = .Unid
            cmd.Parameters("@vchno").Value = .Vchno
            cmd.Parameters("@voucher").Value = .Voucher
            cmd.Parameters("@pcode").Value = .Pcode
            ' A blank entry date, or one IsDate rejects, becomes a database null rather than
            ' throwing.
            cmd.Parameters("@e_date").Value = If(.E_date <> Nothing AndAlso IsDate(.E_date), Convert.ToDateTime(.E_date), DBNull.Value)
            cmd.Parameters("@cd").Value = .Cd
            cmd.Parameters("@debit").Value = .Debit
            cmd.Parameters("@credit").Value = .Credit
            cmd.Parameters("@pcode1").Value = .Pcode1
            cmd.Parameters("@ceby").Value = .Ceby
            cmd.Parameters("@cdt").Value = .Cdt
            cmd.Parameters("@cmby").Value = .Cmby
            cmd.Parameters("@mdt").Value = .Mdt
            cmd.Parameters("@e_no").Value = .E_no
            cmd.Parameters("@eno").Value = .Eno
            cmd.Parameters("@book").Value = .Book
            cmd.Parameters("@type").Value = .Type
            cmd.Parameters("@remark").Value = .Remark
            cmd.Parameters("@remark1").Value = .Remark1
            cmd.Parameters("@mr").Value = .Mr
            cmd.Parameters("@syncs").Value = .Syncs
            cmd.Parameters("@gene1").Value = .Gene1
            cmd.Parameters("@ccode").Value = .Ccode
            cmd.Parameters("@icode").Value = .Icode
            cmd.Parameters("@iqty").Value = .Iqty
            cmd.Parameters("@irate").Value = .Irate
            cmd.Parameters("@no5").Value = .No5
            cmd.Parameters("@ordno").Value = .Ordno
            cmd.Parameters("@pdc").Value = .Pdc
            ' The parameter string is @entryNo while the member is Entryno. Visual Basic
            ' identifiers ignore case, so only the quoted name has to match the setup.
            cmd.Parameters("@entryNo").Value = .Entryno
            cmd.Parameters("@entrySno").Value = .EntrySno
            cmd.Parameters("@remark3").Value = .Remark3
            cmd.Parameters("@no1").Value = .No1
            cmd.Parameters("@chqno").Value = .Chqno
            cmd.Parameters("@bankn").Value = .Bankn
            cmd.Parameters("@bankb").Value = .Bankb
        End With
    End Sub

    Private Sub SetupPayModeParameters(cmd As OleDb.OleDbCommand)
        cmd.Parameters.AddWithValue("@a", "")
        cmd.Parameters.AddWithValue("@b", 0.0)
        cmd.Parameters.AddWithValue("@c", "")
        ' @d is the only parameter in this set that starts as a database null. The update either
        ' replaces it with a converted DateTime or throws before assigning it.
        cmd.Parameters.AddWithValue("@d", DBNull.Value)
        cmd.Parameters.AddWithValue("@e", "")
        cmd.Parameters.AddWithValue("@f", "")
        cmd.Parameters.AddWithValue("@g", 0.0)
        cmd.Parameters.AddWithValue("@h", 0.0)
        cmd.Parameters.AddWithValue("@i", 0.0)
        cmd.Parameters.AddWithValue("@j", "")
        cmd.Parameters.AddWithValue("@k", "")
        cmd.Parameters.AddWithValue("@l", "")
        cmd.Parameters.AddWithValue("@m", "")
        cmd.Parameters.AddWithValue("@n", "")
        cmd.Parameters.AddWithValue("@o", "")
    End Sub

    ''' <summary>
    ''' Copies one pay-mode record into the letter-named parameters, in the same a-to-o order as
    ''' setup. pm must not be Nothing. Unlike the voucher and stock line routines, no field here has
    ''' a blank-to-null rule, so each value is stored exactly as read from pm, except the converted
    ''' date.
    ''' </summary>
    Private Sub UpdatePayModeParameterValues(cmd As OleDb.OleDbCommand, pm As PayModesClass)
        With pm
            cmd.Parameters("@a").Value = .Unid
            cmd.Parameters("@b").Value = .Voucher
            cmd.Parameters("@c").Value = .Vcn
            ' The date has no blank-to-null fallback here. A value Convert.ToDateTime cannot read
            ' throws, and @e to @o then keep the previous record's values.
            cmd.Parameters("@d").Value = Convert.ToDateTime(.Date)
            cmd.Parameters("@e").Value = .Codep
            cmd.Parameters("@f").Value = .Ordno
            cmd.Parameters("@g").Value = .Amount
            cmd.Parameters("@h").Value = .Retamo
            ' Amount, Retamo and Netamo are copied separately into @g, @h and @i. No relation
            ' between them is computed or checked here.
            cmd.Parameters("@i").Value = .Netamo
            cmd.Parameters("@j").Value = .Ceby
            cmd.Parameters("@k").Value = .Cedt
            cmd.Parameters("@l").Value = .Cmby
            cmd.Parameters("@m").Value = .Cmdt
            cmd.Parameters("@n").Value = .Mf1
            cmd.Parameters("@o").Value = .Mf2
        End With
    End Sub

End Module
