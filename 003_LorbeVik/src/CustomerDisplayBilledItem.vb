' A row control for one billed item on a customer display: each property setter stores its value
' and copies it into a label, and setting Image also loads a picture. The picture comes from the
' local reduced-photo folder when that file exists; otherwise a BackgroundWorker may download it
' from the server and then show it on the UI thread. ImgServer must be set before Image, because
' the Image setter reads the server name at that moment. ShowPicture is the single place where the
' displayed picture is replaced and the old one disposed.
Imports System.ComponentModel

Public Class CustomerDisplayBilledItem
    Private _image As String = String.Empty
    Private _imgServer As String = String.Empty
    Private _productName As String = String.Empty
    Private _itemSize As String = String.Empty
    Private _itemQty As String = String.Empty
    Public Property Image As String
        Get
            Return _image
        End Get
        Set(ByVal value As String)
            _image = value
            ' A blank or whitespace name clears the picture box. Otherwise the local copy is tried
            ' first on the calling thread, and a load failure is swallowed, leaving the previous
            ' picture.
            If value.Trim.Length > 0 Then
                If IO.File.Exists(MyPhotoReducedFolder & value) Then
                    Try
                        ShowPicture(System.Drawing.Image.FromFile(MyPhotoReducedFolder & value))
                    Catch ex As Exception
                    End Try
                Else

                    ' Both names are captured now, so a later change to ImgServer does not affect
                    ' this load.
                    Dim Input As New Images
                    Input.myImageLocal = Trim(value & String.Empty)
                    Input.myImageServer = Trim(ImgServer & String.Empty)
                    Dim BgImage As New BackgroundWorker
                    AddHandler BgImage.DoWork, AddressOf BgImage_DoWork
                    BgImage.RunWorkerAsync(Input)
                End If
            Else
                WavesPicBoxRC1.Image = Nothing
            End If
        End Set
    End Property
    ''' <summary>
    ''' Carries the local and server file names into the worker through the RunWorkerAsync argument.
    ''' </summary>
    Private Class Images
        Public myImageLocal As String = String.Empty
        Public myImageServer As String = String.Empty
    End Class
    ''' <summary>
    ''' The new image is assigned before the old one is disposed, so the box never holds a disposed
    ''' image. The control takes ownership of NewImage.
    ''' </summary>
    Private Sub ShowPicture(ByVal NewImage As System.Drawing.Image)
        Dim OldImage As System.Drawing.Image = WavesPicBoxRC1.Image
        WavesPicBoxRC1.Image = NewImage
        If OldImage IsNot Nothing Then OldImage.Dispose()
    End Sub
    Public Property ProductName As String
        Get
            Return _productName
        End Get
        Set(ByVal value As String)
            _productName = value
            LblProductName.Text = value
        End Set
    End Property
    Public Property ItemSize As String
        Get
            Return _itemSize
        End Get
        Set(ByVal value As String)
            _itemSize = value
            LblSize.Text = value
            ' The size label is hidden when stp_askbatch is "N", and nothing here makes it visible
            ' again.
            If stp_askbatch = "N" Then
                LblSize.Visible = False
            End If
        End Set
    End Property
    Public Property ItemQty As String
        Get
            Return _itemQty
        End Get
        Set(ByVal value As String)
            _itemQty = value
            LblQty.Text = value
        End Set
    End Property
    Private _itemRate As String = String.Empty
    Public Property ItemRate As String
        Get
            Return _itemRate
        End Get
        Set(ByVal value As String)
            _itemRate = value
            LblRate.Text = value
        End Set
    End Property
    Private _itemAmount As Double = 0.0
    Public Property ItemAmount As Double
        Get
            Return _itemAmount
        End Get
        Set(ByVal value As Double)
            _itemAmount = value
            LblAmount.Text = Format(value, currencyFormat)
        End Set
    End Property
    Private _isDeleted As Boolean = False
    Public Property IsDeleted As Boolean
        Get
            Return _isDeleted
        End Get
        Set(value As Boolean)
            _isDeleted = value
            ' A deleted item turns the panel and label red and strikes through the amount in a
            ' fresh Arial 16 font.
            If value = True Then
                WavesPanel4.BackColor = Color.Red
                LblDeleted.BackColor = Color.Red
                LblDeleted.Text = "Deleted"
                LblAmount.Font = New Font("Arial", 16, FontStyle.Strikeout)
            Else
                WavesPanel1.BackColor = Color.White
                LblDeleted.Text = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only stores the flag; unlike IsDeleted, it changes nothing on screen.
    ''' </summary>
    Private _isCancled As Boolean = False
    Public Property IsCancled As Boolean
        Get
            Return _isCancled
        End Get
        Set(value As Boolean)
            _isCancled = value
        End Set
    End Property

    Public Property ImgServer As String
        Get
            Return _imgServer
        End Get
        Set(ByVal value As String)
            _imgServer = value
        End Set
    End Property

    ''' <summary>
    ''' Runs on a worker thread, so the picture box is touched only through Me.Invoke to
    ''' ShowPicture. The local file is checked again because it may have appeared since the setter
    ''' looked.
    ''' </summary>
    Public Sub BgImage_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim Filename As Images = DirectCast(e.Argument, Images)
        If Filename.myImageLocal.Length <> 0 Then
            If IO.File.Exists(MyPhotoReducedFolder & Filename.myImageLocal) Then
                Me.Invoke(New Action(Of System.Drawing.Image)(AddressOf ShowPicture), System.Drawing.Image.FromFile(MyPhotoReducedFolder & Filename.myImageLocal))
            Else
                If stp_ImageCategarytoServer = "Y" Then
                    If Filename.myImageServer.Length > 0 Then
                        Try
                            If ServInfo.dType = "ONLINE" Then
                                Dim RemoteFile As String = "https://" & ServInfo.ftpHost & "/" & ServInfo.imgUpload & "/" & Filename.myImageServer
                                My.Computer.Network.DownloadFile(RemoteFile, MyPhotoReducedFolder & Filename.myImageLocal)
                                ' The file is checked again after the download before it is loaded
                                ' and shown.
                                If IO.File.Exists(MyPhotoReducedFolder & Filename.myImageLocal) Then
                                    Me.Invoke(New Action(Of System.Drawing.Image)(AddressOf ShowPicture), System.Drawing.Image.FromFile(MyPhotoReducedFolder & Filename.myImageLocal))
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
        End If
    End Sub


End Class
