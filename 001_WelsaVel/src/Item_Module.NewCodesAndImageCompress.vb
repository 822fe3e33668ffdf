' Works out the next numeric code from the supportall table, reads an item's batch flag, and saves
' images as JPEG at a given quality. Each database function opens its own connection from the
' module's connectionString and closes it in a Finally block. The two code generators pick their
' SQL by DataFrom: "server" orders the text codes with cast(code as int), and any other value uses
' Access-style val(code). The image helpers look up a JPEG codec, either by MIME type or by format
' GUID, then save with a single Quality encoder parameter.
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Web.Services
Imports System.IO
Imports System.Drawing
Partial Module item_module
    ''' <summary>
    ''' Returns the highest GROUP code plus one, or "2" when there are no GROUP rows; for example, a
    ''' top code of "15" gives "16". A pending nonzero grp in slipno row 1 replaces that value only
    ''' when it is above 200 (250 gives "251"). Either way grp is reset to "0", so a pending value
    ''' is read at most once.
    ''' </summary>
    Function new_ItemGroupCode() As String
        Dim itemGroupcode As String = "2"
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try

        Dim sql As String = String.Empty
        ' Codes are stored as text, so they must be ordered numerically; plain text order would
        ' rank "9" above "10".
        If DataFrom = "server" Then
            sql = "Select TOP 1 code FROM supportall WHERE sgcode='GROUP' ORDER BY cast(code as int) DESC"
        Else
            sql = "SELECT TOP 1 code FROM supportall WHERE sgcode='GROUP' ORDER BY val(code) DESC"
        End If

        Dim da As New OleDbDataAdapter(sql, cn)

        Dim ds As New DataSet
        da.Fill(ds, "supt_Table")
        If ds.Tables(0).Rows.Count > 0 Then
            itemGroupcode = ds.Tables("supt_Table").Rows(0)("code").ToString
            ' Val turns the text into a Double, and adding 1 gives a number that is stored back as
            ' a String.
            itemGroupcode = Val(itemGroupcode) + 1
        End If
        Try
            sql = "select grp from slipno where srno=1 and grp<>'0' "
            da = New OleDbDataAdapter(sql, cn)

            ds = New DataSet
            da.Fill(ds, "slipno")

            If ds.Tables("slipno").Rows.Count > 0 Then
                ' Appending String.Empty turns a DBNull grp into "", and Val then reads that as 0,
                ' so a null never passes the 200 check.
                If Val(ds.Tables("slipno").Rows(0)("grp") & String.Empty) > 200 Then
                    itemGroupcode = Val(ds.Tables("slipno").Rows(0)("grp") & String.Empty) + 1
                    Dim cmd2 As New OleDbCommand
                    cmd2.Connection = cn
                    cmd2.CommandText = "update slipno set grp=? where srno=1 "
                    cmd2.Parameters.AddWithValue("@a", "0")
                    cmd2.ExecuteNonQuery()
                Else
                    Dim cmd2 As New OleDbCommand
                    cmd2.Connection = cn
                    cmd2.CommandText = "update slipno set grp=? where srno=1 "
                    cmd2.Parameters.AddWithValue("@a", "0")
                    cmd2.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception

        End Try
        Finally
            cn.Close()
        End Try
        Return itemGroupcode

    End Function
    ''' <summary>
    ''' Same next-code rule as the group generator, but for the given sgcode and with a default of
    ''' "101" when no row matches.
    ''' </summary>
    Function new_TransferCode(ByVal sgcode As String) As String
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim itemGroupcode As String = "101"
        Dim sql As String = String.Empty
        If DataFrom = "server" Then
            sql = "SELECT TOP 1 code FROM supportall WHERE sgcode=? ORDER BY cast(code as int) DESC"
        Else
            sql = "SELECT TOP 1 code FROM supportall WHERE sgcode=? ORDER BY val(code) DESC"
        End If
        Dim da As New OleDbDataAdapter(sql, cn)
        ' A Nothing sgcode is sent as an empty-string parameter instead of a null.
        da.SelectCommand.Parameters.AddWithValue("@a", If(sgcode, String.Empty))

        Dim ds As New DataSet
        Try
            da.Fill(ds, "supt_Table")
        Finally
            ' The connection can close right after Fill because the DataSet keeps the rows with no
            ' open connection.
            cn.Close()
        End Try
        If ds.Tables(0).Rows.Count > 0 Then
            itemGroupcode = ds.Tables("supt_Table").Rows(0)("code").ToString
            itemGroupcode = Val(itemGroupcode) + 1
        End If
        Return itemGroupcode
    End Function
    ''' <summary>
    ''' Returns "YES" if any items row with this code has a trimmed secondType of exactly "YES";
    ''' otherwise, including when no row is found, it returns "NO".
    ''' </summary>
    Public Function get_ItemBatchAskItemWise(ByVal icd As Double) As String
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim _ItemBatchAsk As String = "NO"

        Dim _command As New OleDb.OleDbCommand
        Dim _datatable As New DataTable
        _command.Connection = cn
        _command.CommandText = "select secondType from items where code=" & icd
        Dim _adp As OleDb.OleDbDataAdapter
        _adp = New OleDb.OleDbDataAdapter(_command)
        Try
            _adp.Fill(_datatable)
        Finally
            cn.Close()
        End Try

        For Each _rw As DataRow In _datatable.Rows
            If Trim(_rw("secondType") & String.Empty) = "YES" Then
                _ItemBatchAsk = "YES"
            End If
        Next
        Return _ItemBatchAsk
    End Function
    ''' <summary>
    ''' Writes img as a JPEG at the given quality. Every exception, such as a bad path or a missing
    ''' codec, is swallowed, so the caller cannot tell whether the file was written.
    ''' </summary>
    Public Sub CompressAndSaveImage(img As Image, fileName As String, quality As Long)
        Try
            Dim ecp As EncoderParameters = New EncoderParameters(1)
            ecp.Param(0) = New EncoderParameter(Imaging.Encoder.Quality, quality)
            img.Save(fileName, GetCodecInfo("image/jpeg"), ecp)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Scans the installed encoders for an exact MIME-type match and throws
    ''' ArgumentOutOfRangeException when none is found.
    ''' </summary>
    Private Function GetCodecInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim encoders As ImageCodecInfo()
        encoders = ImageCodecInfo.GetImageEncoders()
        For Each encoder As ImageCodecInfo In encoders
            If encoder.MimeType = mimeType Then Return encoder
        Next encoder
        Throw New ArgumentOutOfRangeException(String.Format("'{0}' not supported", mimeType))
    End Function

    ''' <summary>
    ''' Loads imgName and writes three JPEG copies to fixed paths on C:, one for each quality level,
    ''' reusing one parameter array whose single slot is replaced before each save.
    ''' </summary>
    Sub VaryQualityLevel(ByVal imgName As String)
        Dim sourceImage As New Bitmap(imgName)

        ' Get an ImageCodecInfo object that represents the JPEG codec.
        Dim imageEncoder As ImageCodecInfo = GetEncoder(ImageFormat.Jpeg)

        ' Create an Encoder object based on the GUID
        ' for the Quality parameter category.
        Dim myEncoder As Encoder = Encoder.Quality

        ' Create an EncoderParameters object. 
        ' An EncoderParameters object has an array of EncoderParameter 
        ' objects. In this case, there is only one 
        ' EncoderParameter object in the array.
        Dim myEncoderParameters As New EncoderParameters(1)

        Dim myEncoderParameter As EncoderParameter

        ' Save the bitmap as a JPEG file with quality level 50.
        myEncoderParameter = New EncoderParameter(myEncoder, 50&)
        myEncoderParameters.Param(0) = myEncoderParameter
        sourceImage.Save("c:\TestPhotoQualityFifty.jpg", imageEncoder, myEncoderParameters)

        ' Save the bitmap as a JPEG file with quality level 100.
        myEncoderParameter = New EncoderParameter(myEncoder, 100&)
        myEncoderParameters.Param(0) = myEncoderParameter
        sourceImage.Save("c:\TestPhotoQualityHundred.jpg", imageEncoder, myEncoderParameters)

        ' Save the bitmap as a JPEG file with quality level 0.
        myEncoderParameter = New EncoderParameter(myEncoder, 0&)
        myEncoderParameters.Param(0) = myEncoderParameter
        sourceImage.Save("c:\TestPhotoQualityZero.jpg", imageEncoder, myEncoderParameters)

    End Sub 'VaryQualityLevel

    ''' <summary>
    ''' Searches the decoder list for a codec whose FormatID equals the format's GUID and returns
    ''' the first match, or Nothing if none matches.
    ''' </summary>
    Private Function GetEncoder(ByVal format As ImageFormat) As ImageCodecInfo

        Dim codecs As ImageCodecInfo() = ImageCodecInfo.GetImageDecoders()

        Dim codec As ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        Return Nothing

    End Function
End Module
