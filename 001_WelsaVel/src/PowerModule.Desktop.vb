Imports System.Data.OleDb

''' <summary>
''' Where the forms keep their reduced (compressed) pictures, the customer logo on the desktop
''' (the CUSTLOGO row mainform writes into supportall of the login database: parnam the local
''' file, sname the file on the image server, both through EncryptData), and today's
''' appointments shared by AppointMentListForm and AnimationPopupForm.
''' </summary>
Partial Module PowerModule

    ''' <summary>The PHOTO folder LoginForm.DirCheck makes, ending with a separator (the system's: Image.FromFile takes no other).</summary>
    Public MyPhotoReducedFolder As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "PHOTO") & IO.Path.DirectorySeparatorChar

    ''' <summary>True once the logo is on the desktop, so it is neither read nor fetched again.</summary>
    Public MyCustLogoLoded As Boolean

    ''' <summary>The logo's file under MyPhotoReducedFolder; empty when none was chosen.</summary>
    Public ReadOnly Property MyCustLogoFileName As String
        Get
            Return CustLogoName("parnam")
        End Get
    End Property

    ''' <summary>The logo's file name on the image server; empty when none was chosen.</summary>
    Public ReadOnly Property MyCustLogoServerFileName As String
        Get
            Return CustLogoName("sname")
        End Get
    End Property

    Private Function CustLogoName(ByVal column As String) As String
        Dim dt As New DataTable
        Using cn As New OleDbConnection(connectionStringLogin)
            Dim da As New OleDbDataAdapter("select parnam,sname from supportall where sgcode=?", cn)
            da.SelectCommand.Parameters.AddWithValue("@sgcode", EncryptDecrypt.EncryptData("CUSTLOGO"))
            da.Fill(dt)
        End Using
        For Each r As DataRow In dt.Rows
            Return EncryptDecrypt.DecryptData(r(column) & String.Empty)
        Next
        Return String.Empty
    End Function

    ''' <summary>Today's appointments of the current user; Nothing until first loaded.</summary>
    Public appDt As DataTable

    ''' <summary>The current user's sender mail accounts (table emailid, ceby the encrypted user name).</summary>
    Public dtEmailIds As DataTable

    ''' <summary>Loads dtEmailIds the way EmailListForm lists them, the default account (did 1) first.</summary>
    Public Sub DataTable_EmailIds()
        Dim dt As New DataTable
        Using cn As New OleDbConnection(connectionString)
            Dim da As New OleDbDataAdapter("select * from emailid where ceby=? order by did desc,email", cn)
            da.SelectCommand.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            da.Fill(dt)
        End Using
        dtEmailIds = dt
    End Sub

End Module
