' Loads stock rows for the shoe distributor stock screen from an OLE DB database and reshapes them
' into a size-by-item matrix. GetData picks the opening and balance columns for the selected
' store, builds one SELECT for the report mode held in myLoadList, and fills a DataTable.
' CreateMatrixList reads myDt and appends a header row, then one row per item, price and colour,
' to myShoeMatrixClassList. The header row's size list fixes the column order that every item
' row's cells follow, so the header must be the list's first element.
Imports System.Data.OleDb

Partial Public Class ShoeDistributorStockMatrixForm
    Inherits System.Windows.Forms.Form

    Public WithEvents lblUpToHed As Label

    ''' <summary>
    ''' Returns a new table of stock rows for the current mode. On any error it shows the exception
    ''' text in a message box and returns the table as it stands, which is empty if the failure came
    ''' before filling.
    ''' </summary>
    Function GetData() As DataTable
        Dim dt As New DataTable
        Try
            ' Per-store stock lives in columns named STQ_ (balance) and STO_ (opening) plus the
            ' store code; for example, store "3" reads STQ_3 and STO_3. Store "Z" or no store
            ' falls back to the balance and opening columns.
            Dim myBalance, myOpening As String
            ' In Visual Basic, comparing a string with Nothing treats Nothing as an empty string,
            ' so an empty myStore also takes the combined-stock branch.
            If myStore <> Nothing Then
                If myStore <> "Z" Then
                    ' Both branches produce the same column names whether or not myStore contains
                    ' a comma.
                    If InStr(myStore, ",") > 0 Then
                        myBalance = "STQ_" & myStore
                        myOpening = "STO_" & myStore
                    Else
                        myBalance = "STQ_" & myStore
                        myOpening = "STO_" & myStore
                    End If
                    lblStore.Text = "Store : " & myStoreName
                Else
                    myBalance = "balance"
                    myOpening = "opening"
                End If
            Else
                myBalance = "balance"
                myOpening = "opening"
            End If
            ' Each mode aliases the chosen columns as op and bal, so later code reads the same
            ' names whatever the store; o_y and b_y come through as debit and credit. The batch
            ' modes join probat rows to their item by code. The group-limited modes splice
            ' GroupCodeList straight into an IN list, so it must already be a comma-separated list
            ' of group codes.
            Dim mySqlQuery As String = String.Empty
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''Total Items .
            If myLoadList = "whole_total" Or myLoadList = "minimum" Or myLoadList = "maximum" Then
                mySqlQuery = "select P.mrp,P.sph,p.cyl,p.axis,p.addd,P." & myOpening & " as op,P.o_y as debit, P.b_y as credit,P." & myBalance & " as bal,p.tempid,i.code,I.name,i.billname,I.mini,i.maxi from probat AS P,items as I WHERE I.code<>0 and i.code=P.code "
            ElseIf myLoadList = "whole_group" Then
                mySqlQuery = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myBalance & " as bal,I.mini,i.maxi from items AS I WHERE I.code <> 999999999 and I.gcode in (" & GroupCodeList & ") "
            ElseIf myLoadList = "whole_batch" Then
                mySqlQuery = "select '' AS sname,0 AS amount,P.batchno,p.exp,P." & myOpening & " as op, P.o_y as debit, P.b_y as credit,P." & myBalance & " as bal,P.sph +'/'+p.cyl +'/'+p.axis +'/'+p.addd as power,p.tempid,I.* from probat AS P,items as I WHERE I.code <> 999999999 and i.code=P.code and I.gcode in (" & GroupCodeList & ") "
            End If
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''Available Items.
            If myLoadList = "available_total" Then
                mySqlQuery = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myBalance & " as bal from items AS I WHERE I.code <> 999999999 "
            ElseIf myLoadList = "available_group" Then
                mySqlQuery = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myBalance & " as bal from items AS I WHERE I.code <> 999999999 and I.gcode in (" & GroupCodeList & ") "
            ElseIf myLoadList = "available_batch" Then
                ' Only this mode and the whole_total, minimum and maximum modes select cyl, axis
                ' and mrp as separate columns, which is the shape CreateMatrixList reads.
                mySqlQuery = "select P.mrp,P.sph,p.cyl,p.axis,p.addd,P." & myOpening & " as op,P.o_y as debit, P.b_y as credit,P." & myBalance & " as bal,p.tempid,i.code,I.name,i.billname from probat AS P,items as I WHERE I.code<>0 and i.code=P.code and I.gcode in (" & GroupCodeList & ") "
            End If
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''Value
            If myLoadList = "value_total" Then
                mySqlQuery = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myBalance & " as bal from items AS I WHERE I.code <> 999999999 "
            ElseIf myLoadList = "value_group" Then
                mySqlQuery = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myBalance & " as bal from items AS I WHERE I.code <> 999999999 and I.gcode in (" & GroupCodeList & ")  "
            ElseIf myLoadList = "value_tax" Then
                ' Tax mode runs the same query as group mode.
                mySqlQuery = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myBalance & " as bal from items AS I WHERE I.code <> 999999999 and I.gcode in (" & GroupCodeList & ")  "
            ElseIf myLoadList = "value_batch" Then
                ' With master rates, every item column comes from items via I.*. Otherwise the
                ' rate and MRP columns come from the batch row and only a fixed list of item
                ' columns is added, so batch-level prices are used. In both cases the opening
                ' column appears twice, as opening and as op.
                If Setting.RatesFrom = "M" Then     'm=master
                    mySqlQuery = "select '' AS sname,0 AS amount,P.batchno,p.exp,P." & myOpening & " as opening,P." & myOpening & " as op, P.o_y as debit, P.b_y as credit,P." & myBalance & " as bal ,P.sph +'/'+p.cyl +'/'+p.axis +'/'+p.addd as power,p.tempid ,I.* from probat AS P,items as I WHERE I.code <> 999999999 and i.code=P.code and I.gcode in (" & GroupCodeList & ") "
                Else
                    mySqlQuery = "select '' AS sname,0 AS amount,P.batchno,p.exp,P.ratea,P.rateb,P.ratec,P.rated,P.ratee,P.ratef,P.rateg,P.rateh,P.ratei,P.prate,P.lprate,P.mrp,P." & myOpening & " as opening,P." & myOpening & " as op, P.o_y as debit, P.b_y as credit,P." & myBalance & " as bal,P.sph +'/'+p.cyl +'/'+p.axis +'/'+p.addd as power,p.tempid ,i.code,i.name,I.billname,i.product,I.packing,i.unit,I.pack,I.taxl,I.saltax,I.salinex,I.taxc,I.purtax,I.purinex,I.images,i.barcode,i.gcode,i.gcode2,i.gcode3,I.[Status],I.o_y,i.b_y from probat AS P,items as I WHERE I.code <> 999999999 and i.code=P.code and I.gcode in (" & GroupCodeList & ") "
                End If
            End If
            ' Sorting uses the items-table column named by myIndexOn, which is spliced into the
            ' query as-is.
            mySqlQuery = mySqlQuery & " ORDER BY I." & myIndexOn & " "
            ' The Using block disposes the connection even when Fill throws; Close inside it
            ' covers the normal path.
            Using dbConnection As New OleDbConnection
            dbConnection.ConnectionString = connectionString
            dbConnection.Open()
            Dim da As New OleDbDataAdapter(mySqlQuery, dbConnection)
            dt = New DataTable
            da.Fill(dt)
            dbConnection.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function


    ''' <summary>
    ''' Appends to myShoeMatrixClassList without clearing it, so the list must be empty beforehand,
    ''' because element 0 is treated as the header whose sizes define the columns. myDt must hold
    ''' cyl, axis, name and billname as text and mrp and code as Double, or Field throws.
    ''' </summary>
    Sub CreateMatrixList()
        Dim myMatrix As New ShoeStockMatrixClass
        myMatrix.Itemcode = "Code"
        myMatrix.Itemname = "Product Name"
        myMatrix.Mrp = "M.R.P."
        myMatrix.Color = "Color"

        ' Header columns are the distinct cyl values sorted as strings, so "10" sorts before "9".
        Dim mySizeList As New List(Of ShoeStockMatrixSizeClass)
        For Each mysize In myDt.AsEnumerable().GroupBy(Function(p) p.Field(Of String)("cyl"), Function(p) p, Function(cyl, a) New With {
                                                      .cyl = cyl,
                                                      .g = a}).
                                                      OrderBy(Function(a) a.cyl).
                                                      Select(Function(a) New With {
                                                      .cyl = a.cyl})
            Dim myMatrixSize As New ShoeStockMatrixSizeClass
            myMatrixSize.Size = Trim(mysize.cyl & String.Empty)
            mySizeList.Add(myMatrixSize)
        Next
        myMatrix.SizeList.AddRange(mySizeList.ToArray)
        myShoeMatrixClassList.Add(myMatrix)

        ' Builds one matrix row per distinct combination of code, name, bill name, MRP and colour,
        ' where the axis column holds the colour.
        For Each myItem In myDt.AsEnumerable().GroupBy(Function(p) New With {
                                      Key .name = p.Field(Of String)("name"),
                                      Key .billname = p.Field(Of String)("billname"),
                                      Key .mrp = p.Field(Of Double)("mrp"),
                                      Key .clr = p.Field(Of String)("axis"),
                                      Key .code = p.Field(Of Double)("code")},
                                      Function(p) p,
                                      Function(a, b) New With {
                                      .name = a.name,
                                      .billname = a.billname,
                                      .mrp = a.mrp,
                                      .clr = a.clr,
                                      .code = a.code,
                                      .g = b}
                                      ).
                                           OrderBy(Function(a) myIndexOn & ",axis,mrp").
                                           Select(Function(a) New With {
                                               .code = a.code,
                                               .name = a.name,
                                               .billname = a.billname,
                                               .mrp = a.mrp,
                                               .clr = a.clr}
                                           )
            Dim myItemMatrix As New ShoeStockMatrixClass
            ' The first two columns hold the item name and the bill name, not the code.
            myItemMatrix.Itemcode = Trim(myItem.name & String.Empty)
            myItemMatrix.Itemname = Trim(myItem.billname & String.Empty)
            myItemMatrix.Mrp = Trim(myItem.mrp & String.Empty)
            myItemMatrix.Color = Trim(myItem.clr & String.Empty)

            ' Pre-fills one blank cell per header size so that cell z lines up with header column
            ' z.
            For i = 0 To myShoeMatrixClassList(0).SizeList.Count - 1
                Dim myMatrixSize As New ShoeStockMatrixSizeClass
                myMatrixSize.Size = ""
                myItemMatrix.SizeList.Add(myMatrixSize)
            Next

            ' The filter is built by concatenation; for example, code 101, mrp 499 and colour
            ' Black give "code=101 and mrp=499 and axis='Black'". Name and bill name are not part
            ' of the filter.
            For Each myrow As DataRow In myDt.Select("code=" & myItem.code & " and mrp=" & myItem.mrp & " and axis='" & myItem.clr & "'")
                For z = 0 To myItemMatrix.SizeList.Count - 1
                    ' When several rows share a size, such as rows differing only in sph, the last
                    ' one's balance overwrites the earlier ones. A zero balance leaves the cell
                    ' blank.
                    If myShoeMatrixClassList(0).SizeList(z).Size = myrow("cyl") Then
                        myItemMatrix.SizeList(z).Size = IIf(myrow("bal") <> 0, myrow("bal"), String.Empty)
                    End If
                Next

            Next

            myShoeMatrixClassList.Add(myItemMatrix)
        Next

    End Sub

End Class
