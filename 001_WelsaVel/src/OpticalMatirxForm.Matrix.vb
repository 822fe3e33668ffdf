Partial Public Class OpticalMatirxForm
    ' The eyes (batch numbers) found in the stock Matrix_withStock shows; Nothing: from myEye.
    Private matrixEyeList() As String
    ''' <summary>
    ''' Signed power text as the batch table (probat) holds it: 1.5 gives "+1.50", -0.75 "-0.75".
    ''' </summary>
    Private Shared Function PowerText(ByVal v As Double) As String
        Return Format(v, IIf(v < 0, "0.00", "+0.00"))
    End Function

    ''' <summary>
    ''' The powers from a to b (either order) in steps of 0.25.
    ''' </summary>
    Private Shared Function PowerSteps(ByVal a As Double, ByVal b As Double) As List(Of Double)
        Dim l As New List(Of Double)
        For i As Integer = 0 To CInt(Math.Abs(b - a) / 0.25)
            l.Add(Math.Min(a, b) + i * 0.25)
        Next
        Return l
    End Function

    ''' <summary>
    ''' The eyes (batch numbers) a power row is made for: "BOTH" gives a right and a left row.
    ''' </summary>
    Private Function MatrixEyes() As String()
        If matrixEyeList IsNot Nothing Then Return matrixEyeList
        If (myEye & "").ToUpper = "BOTH" Then Return {"R", "L"}
        Return {myEye & ""}
    End Function

    ''' <summary>
    ''' Lays the grid out as CreateList and the reports read it: row 0 holds the powers across
    ''' (from column leadCols on), the first columns hold the powers down and the eye, the last
    ''' column and the last row are the totals.
    ''' </summary>
    Private Sub Matrix_Layout(ByVal leadNames() As String, ByVal across As List(Of Double))
        DGV.Rows.Clear()
        DGV.Columns.Clear()
        For Each n As String In leadNames
            DGV.Columns.Add(n, n)
        Next
        For Each p As Double In across
            DGV.Columns.Add("p" & DGV.Columns.Count, PowerText(p))
        Next
        DGV.Columns.Add("total", "Total")
        DGV.Rows.Add()
        For j As Integer = 0 To across.Count - 1
            DGV.Rows(0).Cells(leadNames.Length + j).Value = PowerText(across(j))
        Next
        DGV.Rows(0).ReadOnly = True
        DGV.Rows(0).DefaultCellStyle.BackColor = Color.Gainsboro
        For Each n As String In leadNames
            DGV.Columns(n).ReadOnly = True
            DGV.Columns(n).DefaultCellStyle.BackColor = Color.Gainsboro
        Next
        DGV.Columns("total").ReadOnly = True
    End Sub

    Private Sub Matrix_TotalRow()
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).ReadOnly = True
        DGV.Rows(DGV.Rows.Count - 1).Cells(0).Value = "Total"
    End Sub

    ''' <summary>
    ''' Single vision: sph down (vertS..vertE), cyl across (horizS..horizE), one row per eye.
    ''' </summary>
    Public Sub Matrix_SingleVision()
        Matrix_Layout({"sph", "eye"}, PowerSteps(horizS, horizE))
        For Each s As Double In PowerSteps(vertS, vertE)
            For Each eye As String In MatrixEyes()
                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("sph").Value = PowerText(s)
                DGV.Rows(DGV.Rows.Count - 1).Cells("eye").Value = eye
            Next
        Next
        Matrix_TotalRow()
        lblInfo.Text = myItemName
    End Sub

    ''' <summary>
    ''' Bi-focal, progressive and contact lenses: sph and cyl down (every pair), addition across
    ''' (addS..addE), one row per eye.
    ''' </summary>
    Public Sub Matrix_BiFocal()
        Matrix_Layout({"sph", "cyl", "eye"}, PowerSteps(addS, addE))
        For Each s As Double In PowerSteps(vertS, vertE)
            For Each c As Double In PowerSteps(horizS, horizE)
                For Each eye As String In MatrixEyes()
                    DGV.Rows.Add()
                    DGV.Rows(DGV.Rows.Count - 1).Cells("sph").Value = PowerText(s)
                    DGV.Rows(DGV.Rows.Count - 1).Cells("cyl").Value = PowerText(c)
                    DGV.Rows(DGV.Rows.Count - 1).Cells("eye").Value = eye
                Next
            Next
        Next
        Matrix_TotalRow()
        lblInfo.Text = myItemName
    End Sub

    ''' <summary>
    ''' Blanks: the bi-focal layout, the two down columns holding thickness and base (the caller
    ''' re-captions them) instead of sph and cyl.
    ''' </summary>
    Public Sub Matrix_BLANK()
        Matrix_BiFocal()
    End Sub

    ''' <summary>
    ''' Puts the item's existing batch rates (column myItemRateName of probat) into the grid's
    ''' cells, matched on eye (batch number), sph, cyl and addition.
    ''' </summary>
    Public Sub FillRates()
        If DGV.Rows.Count < 3 OrElse String.IsNullOrEmpty(myItemRateName) Then Exit Sub
        Dim dt As New DataTable
        Using cn As New OleDb.OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDb.OleDbCommand("select * from probat where code=?", cn)
            cmd.Parameters.AddWithValue("@code", myItemCode)
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using
        If Not dt.Columns.Contains(myItemRateName) Then Exit Sub
        Dim svLayout As Boolean = Not DGV.Columns.Contains("cyl")
        Dim lead As Integer = IIf(svLayout, 2, 3)
        For i As Integer = 1 To DGV.Rows.Count - 2
            For j As Integer = lead To DGV.Columns.Count - 2
                Dim sph As String = DGV.Rows(i).Cells("sph").Value & ""
                Dim cyl As String = IIf(svLayout, DGV.Rows(0).Cells(j).Value & "", DGV.Rows(i).Cells("cyl").Value & "")
                Dim addd As String = IIf(svLayout, "", DGV.Rows(0).Cells(j).Value & "")
                For Each r As DataRow In dt.Rows
                    If (r!batchno & "") = (DGV.Rows(i).Cells("eye").Value & "") AndAlso (r!sph & "") = sph AndAlso (r!cyl & "") = cyl AndAlso (r!addd & "") = addd Then
                        DGV.Rows(i).Cells(j).Value = r(myItemRateName)
                        Exit For
                    End If
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' The item's power stock as a matrix: the purchase order's quantities (meLoadAs "purOrder",
    ''' dis rows of myVoucher) or else the batches' stock (balance, or STQ_ of myStore, in packs as
    ''' GetStockRates reckons it). The layout (single vision or bi-focal) follows the item's type
    ''' and the ranges follow the powers found.
    ''' </summary>
    Public Sub Matrix_withStock()
        Dim src As New DataTable
        Dim qtyField As String = "balance"
        If Not myStore = Nothing AndAlso myStore.Length > 0 AndAlso Not myStore = "Z" Then qtyField = "STQ_" & myStore
        Using cn As New OleDb.OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As OleDb.OleDbCommand
            If meLoadAs = "purOrder" Then
                cmd = New OleDb.OleDbCommand("select sph,cyl,axis,addd,batch as batchno,qty as stk from dis where voucher=? and code=?", cn)
                cmd.Parameters.AddWithValue("@voucher", myVoucher)
            Else
                cmd = New OleDb.OleDbCommand("select sph,cyl,axis,addd,batchno," & qtyField & " as stk from probat where code=?", cn)
            End If
            cmd.Parameters.AddWithValue("@code", myItemCode)
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            da.Fill(src)
        End Using
        Dim pack As Double = 0, typeStr As String = String.Empty
        For Each itm As DataRow In itemDt.Select("code=" & myItemCode)
            pack = Val(itm!pack & "")
            typeStr = itm!secondType & ""
            myItemName = itm!billname & ""
        Next
        Dim powers = Function(f As String) src.AsEnumerable().Where(Function(r) (r(f) & "").Trim.Length > 0).Select(Function(r) Val(r(f) & "")).DefaultIfEmpty(0)
        vertS = powers("sph").Min : vertE = powers("sph").Max
        horizS = powers("cyl").Min : horizE = powers("cyl").Max
        addS = powers("addd").Min : addE = powers("addd").Max
        matrixEyeList = src.AsEnumerable().Select(Function(r) CStr(r!batchno & "")).Distinct().DefaultIfEmpty("").ToArray()
        If InStr(typeStr, "SINGLE VISION") > 0 Then
            myReportStyle = "SINGLE VISION"
            Matrix_SingleVision()
        Else
            myReportStyle = typeStr
            Matrix_BiFocal()
        End If
        matrixEyeList = Nothing
        Dim lead As Integer = IIf(InStr(typeStr, "SINGLE VISION") > 0, 2, 3)
        For Each r As DataRow In src.Rows
            Dim qty As Double = Val(r!stk & "")
            If meLoadAs <> "purOrder" AndAlso pack > 0 Then qty = qty / pack
            For i As Integer = 1 To DGV.Rows.Count - 2
                If (DGV.Rows(i).Cells("eye").Value & "") <> (r!batchno & "") OrElse (DGV.Rows(i).Cells("sph").Value & "") <> PowerText(Val(r!sph & "")) Then Continue For
                If lead = 3 AndAlso (DGV.Rows(i).Cells("cyl").Value & "") <> PowerText(Val(r!cyl & "")) Then Continue For
                Dim across As String = PowerText(Val(IIf(lead = 2, r!cyl, r!addd) & ""))
                For j As Integer = lead To DGV.Columns.Count - 2
                    If (DGV.Rows(0).Cells(j).Value & "") = across Then
                        DGV.Rows(i).Cells(j).Value = Val(DGV.Rows(i).Cells(j).Value & "") + qty
                    End If
                Next
            Next
        Next
        lblInfo.Text = myItemName & IIf(String.IsNullOrEmpty(myStoreName), "", "  " & myStoreName)
    End Sub
End Class
