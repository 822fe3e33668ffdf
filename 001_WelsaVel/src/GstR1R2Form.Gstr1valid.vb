' Checks the GSTR-1 rows held in dtB2B and dtHsn for place-of-supply and unit-quantity-code values
' that GstReturnValidator rejects, and can write a plain-text report for each kind to a file.
' Gstr1valid asks for both report paths before any checking starts, then runs one local action
' that does the POS pass first and the UQC pass second. Each pass takes a fixed-length prefix of a
' trimmed column, keeps the rows whose prefix fails validation, and lists each distinct pair once.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading.Thread
Imports WelsaVel.AI
Imports Newtonsoft.Json.Linq
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports System.Windows.Forms.DataVisualization.Charting
Imports WelsaVel.GstCommonCodes
Imports WavesWhatsApp
Imports EPPlus = OfficeOpenXml
Imports Newtonsoft.Json


Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form

    Sub Gstr1valid()
        Dim manualCheckError As Boolean = False
        Dim grandReportPOS As Integer
        ' InputBox returns an empty string when cancelled or left blank, and a blank path makes
        ' the matching report be skipped rather than fail.
        Dim filePath = InputBox("Enter File Path That Will Create To Save Detail Of Invalid State" & vbCrLf & "Detail Is Not Stored")
        Dim manualCheckError2 As Boolean = False
        Dim grandReportUQC As Integer
        Dim filePath2 = InputBox("Enter File Path That Will Create To Save Detail Of Invalid UQC" & vbCrLf & "Detail Is Not Stored")

        ' Both passes run inside one lambda, which captures the paths, flags and counters of the
        ' enclosing method.
        Dim validate As Action =
            Sub()
                ' POS Validation 
                Dim invalidPosList =
            dtB2B.AsEnumerable().
            Select(
                Function(b2b) New With {
                    .b2b = b2b,
                    .rawAdd = b2b("paradd").ToString().Trim()
                }).
            Select(
                Function(a) New With {
                    .a = a,
                    .myPos = If(a.rawAdd.Length >= 2, a.rawAdd.Substring(0, 2), a.rawAdd)
                }).
            Where(
                Function(a) Not GstReturnValidator.IsValidPOS(a.myPos)
            ).
            Select(
                Function(a) New With {
                    Key .PartyName = a.a.b2b("lname").ToString(),
                    Key .State = a.a.rawAdd
                }
            ).
            Distinct().
            ToList()

                ' manual validation POS 
                If invalidPosList.Count > 0 Then
                    ' Only the first two characters of the trimmed paradd are validated, so "AB
                    ' xyz" is checked as "AB" and a one-character value is checked whole, while
                    ' the report shows the full address.
                    manualCheckError = True

                    ' Distinct compares both Key properties, so one party with two different
                    ' invalid addresses is counted twice.
                    grandReportPOS = invalidPosList.Count
                    Dim sb As New System.Text.StringBuilder()

                    sb.AppendLine("=== POS VALIDATION ERRORS ===")
                    sb.AppendLine("Total Unique Invalid Parties: " & grandReportPOS & vbCrLf)

                    For Each item In invalidPosList
                        sb.AppendLine("Party Name : " & item.PartyName)
                        sb.AppendLine("Invalid POS: " & item.State)
                        sb.AppendLine(New String("-"c, 40))
                    Next

                    ' WRITE TO FILE
                    If Not String.IsNullOrWhiteSpace(filePath) Then
                        ' WriteAllText creates or overwrites the file, and a bad path throws here,
                        ' so the UQC pass below never runs.
                        System.IO.File.WriteAllText(filePath, sb.ToString())
                    End If
                End If

                ' UQC Validation 

                Dim invalidUQCList =
            dtHsn.AsEnumerable().
            Select(
                Function(hsn) New With {
                    .hsn = hsn,
                    .rawUnit = hsn("unit").ToString().Trim()
                }).
            Select(
                Function(a) New With {
                    .a = a,
                    .myUQC = If(a.rawUnit.Length >= 3, a.rawUnit.Substring(0, 3), a.rawUnit)
                }).
            Where(
                Function(a) Not GstReturnValidator.IsValidUQC(a.myUQC)
            ).
            Select(
                Function(a) New With {
                    Key .HsnCode = a.a.hsn("code").ToString(),
                    Key .Unit = a.a.rawUnit
                }
            ).
            Distinct().
            ToList()

                ' manual validation UQC
                If invalidUQCList.Count > 0 Then
                    ' The unit is validated on its first three trimmed characters, so "ABC-pieces"
                    ' is checked as "ABC" and shorter units are checked as they are.
                    manualCheckError2 = True

                    ' Report
                    grandReportUQC = invalidUQCList.Count
                    ' The count is of distinct HSN code and unit pairs, built the same way as the
                    ' POS report.
                    Dim sb1 As New System.Text.StringBuilder()

                    sb1.AppendLine("=== UQC VALIDATION ERRORS ===")
                    sb1.AppendLine("Total Unique Invalid HSNs: " & grandReportUQC & vbCrLf)

                    For Each item In invalidUQCList
                        sb1.AppendLine("HSN Code    : " & item.HsnCode)
                        sb1.AppendLine("Invalid UQC : " & item.Unit)
                        sb1.AppendLine(New String("-"c, 40))
                    Next

                    If Not String.IsNullOrWhiteSpace(filePath2) Then
                        ' This report is written whenever filePath2 is not blank, whatever the POS
                        ' pass found.
                        System.IO.File.WriteAllText(filePath2, sb1.ToString())
                    End If
                End If
            End Sub

        ' The action runs once, synchronously, straight after it is defined.
        validate()
    End Sub


End Class
