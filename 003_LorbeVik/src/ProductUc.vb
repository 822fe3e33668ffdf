' Shows one product tile: a picture, two name labels, an MRP label and a rate label, each filled
' in by its property setter, which then redraws the control. Clicks and mouse events from the
' child controls are raised again as the tile's own events, so a host can treat the tile as one
' unit. Setting ImageName loads the picture from the reduced-photo folder if the file is there. If
' it is not, a BackgroundWorker checks again and may download the file from the server before
' loading it.
Imports System.ComponentModel
Imports System.IO
Imports WavesControlsLib.WavesControls

Public Class ProductUC
    Dim _imageName As String = String.Empty
    Dim _imageNameServer As String = String.Empty
    Dim _codeName As String = String.Empty
    Dim _nameEnglish As String = String.Empty
    Dim _nameHind As String = String.Empty
    Dim _mrp As Double = 0
    Dim _rate As Double = 0
    Dim _code As Double = 0

    <Category("Waves Customs")>
    Public Property ImageName As String
        Set(ByVal value As String)
            _imageName = value
            If value.Trim.Length > 0 Then
                ' Any failure to load a file that exists is swallowed, and the previous picture
                ' stays.
                If File.Exists(MyPhotoReducedFolder & value) Then
                    Try
                        SetPictureFromFile(MyPhotoReducedFolder & value)
                    Catch ex As Exception
                    End Try
                Else
                    ' Both names are packed into one object because the worker takes a single
                    ' argument. ImageNameServer is read at this moment, so it must be set before
                    ' ImageName to reach the worker.
                    Dim im As New Images
                    im.myImageLocal = Trim(value & String.Empty)
                    im.myImageServer = Trim(ImageNameServer & String.Empty)
                    Dim bgImage As New BackgroundWorker
                    AddHandler bgImage.DoWork, AddressOf BgImage_DoWork
                    bgImage.RunWorkerAsync(im)
                End If
            Else
                ' An empty or whitespace-only name clears the picture.
                PictureBox1.Image = Nothing
            End If
        End Set
        Get
            Return _imageName
        End Get
    End Property

    <Category("Waves Customs")>
    Public Property NameHind As String
        Set(ByVal value As String)
            _nameHind = value
            LblNameHindi.Text = value
            ' The first matching width and length pair picks the font. With width 100 and 9
            ' trimmed characters, the first test fails (9 is not over 10) and the second gives
            ' 10pt. With width 120 and 12 characters, the first two tests fail on width, the third
            ' fails (12 is not over 15), and the fourth gives 10pt. At width 150 or more, no
            ' branch matches and the font is left unchanged.
            If LblNameHindi.Width <= 100 And LblNameHindi.Text.Trim.Length > 10 Then
                LblNameHindi.Font = New Font("Arial", 9, FontStyle.Bold)
            ElseIf LblNameHindi.Width <= 100 And LblNameHindi.Text.Trim.Length > 7 Then
                LblNameHindi.Font = New Font("Arial", 10, FontStyle.Bold)
            ElseIf LblNameHindi.Width < 125 And LblNameHindi.Text.Trim.Length > 15 Then
                LblNameHindi.Font = New Font("Arial", 9, FontStyle.Bold)
            ElseIf LblNameHindi.Width < 125 And LblNameHindi.Text.Trim.Length > 10 Then
                LblNameHindi.Font = New Font("Arial", 10, FontStyle.Bold)
            ElseIf LblNameHindi.Width < 150 And LblNameHindi.Text.Trim.Length > 18 Then
                LblNameHindi.Font = New Font("Arial", 9, FontStyle.Bold)
            ElseIf LblNameHindi.Width < 150 And LblNameHindi.Text.Trim.Length > 12 Then
                LblNameHindi.Font = New Font("Arial", 10, FontStyle.Bold)
            End If
            Me.Invalidate()
        End Set
        Get
            Return _nameHind
        End Get
    End Property

    <Category("Waves Customs")>
    Public Property Mrp As Double
        Set(ByVal value As Double)
            _mrp = value
            ' A zero MRP hides its label instead of showing a zero amount.
            If value = 0 Then
                LblMrp.Visible = False
            Else
                LblMrp.Visible = True
                LblMrp.Text = Format(value, currencyFormat)
            End If
            Me.Invalidate()
        End Set
        Get
            Return _mrp
        End Get
    End Property
    <Category("Waves Customs")>
    Public Property Rate As Double
        Set(ByVal value As Double)
            _rate = value
            LblRate.Text = Format(value, currencyFormat)
            Me.Invalidate()
        End Set
        Get
            Return _rate
        End Get
    End Property
    <Category("Waves Customs")>
    Public Property Code As Double
        Set(ByVal value As Double)
            ' Code is only stored; no label shows it.
            _code = value
        End Set
        Get
            Return _code
        End Get
    End Property

    <Category("Waves Customs")>
    Public Property CodeName As String
        Set(ByVal value As String)
            _codeName = value
            LblName1.Text = value
            Me.Invalidate()

        End Set
        Get
            Return _codeName
        End Get
    End Property
    Public Property ImageNameServer As String
        Set(ByVal value As String)
            _imageNameServer = value
        End Set
        Get
            Return _imageNameServer
        End Get
    End Property

    Private Sub All_Click(sender As Object, e As EventArgs) Handles WavesPanel1.Click, WavesPanel2.Click, LblNameHindi.Click, LblName1.Click, PictureBox1.Click, LblMrp.Click, LblRate.Click, TableLayoutPanel1.Click
        ' The event goes to the tile's own Click, so a host subscribes once rather than to every
        ' child.
        OnClick(e)
    End Sub

    Private Sub ProductUC_Load(sender As Object, e As EventArgs) Handles Me.Load
        With LblName1
            ' With the picture box as parent, the label's partly transparent back colour (alpha
            ' 100 of 255) blends over the image.
            .Parent = PictureBox1
            .BackColor = Color.FromArgb(100, 250, 235, 209)
        End With

    End Sub
    Private Sub All_MouseDown(sender As Object, e As MouseEventArgs) Handles WavesPanel1.MouseDown, WavesPanel2.MouseDown, LblNameHindi.MouseDown, LblName1.MouseDown, PictureBox1.MouseDown, LblMrp.MouseDown, LblRate.MouseDown, TableLayoutPanel1.MouseDown
        OnMouseDown(e)
    End Sub
    Private Sub WavesPanel2_MouseUp(sender As Object, e As MouseEventArgs) Handles WavesPanel1.MouseUp, WavesPanel2.MouseUp, LblNameHindi.MouseUp, LblName1.MouseUp, PictureBox1.MouseUp, LblMrp.MouseUp, LblRate.MouseUp, TableLayoutPanel1.MouseUp
        OnMouseUp(e)
    End Sub
    Private Sub WavesPanel2_MouseMove(sender As Object, e As MouseEventArgs) Handles WavesPanel1.MouseMove, WavesPanel2.MouseMove, LblNameHindi.MouseMove, LblName1.MouseMove, PictureBox1.MouseMove, LblMrp.MouseMove, LblRate.MouseMove, TableLayoutPanel1.MouseMove
        OnMouseMove(e)
    End Sub
    Private Sub SetPictureFromFile(path As String)
        ' The background worker calls this off the UI thread, so the call is repeated on the
        ' control's own thread.
        If PictureBox1.InvokeRequired Then
            PictureBox1.Invoke(New Action(Of String)(AddressOf SetPictureFromFile), path)
            Return
        End If
        ' The old image is disposed only after the new one is assigned, so the box never holds a
        ' disposed image.
        Dim oldImage As Image = PictureBox1.Image
        ' A copy of the file's image, so the file is not held open.
        Using src As Image = Image.FromFile(path)
            PictureBox1.Image = New Bitmap(src)
        End Using
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub
    Private Class Images
        Public myImageLocal As String = String.Empty
        Public myImageServer As String = String.Empty
    End Class
    Public Sub BgImage_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim im As Images
        im = CType(e.Argument, Images)
        ' An empty local name does nothing.
        If im.myImageLocal.Length = 0 Then
        ElseIf File.Exists(MyPhotoReducedFolder + im.myImageLocal) Then
            SetPictureFromFile(MyPhotoReducedFolder + im.myImageLocal)
        ElseIf stp_ImageCategarytoServer = "Y" AndAlso im.myImageServer.Length > 0 Then
            Try
                If ServInfo.dType = "ONLINE" Then
                    ' The address is host, upload folder and server name over HTTPS. The file is
                    ' saved under the local name, so later lookups find it in the folder.
                    Dim ftpst As String = "https://" + ServInfo.ftpHost + "/" + ServInfo.imgUpload + "/" + im.myImageServer
                    My.Computer.Network.DownloadFile(ftpst, MyPhotoReducedFolder + im.myImageLocal)
                    ' Download and load errors are swallowed below, which leaves the tile without
                    ' a new picture.
                    If File.Exists(MyPhotoReducedFolder + im.myImageLocal) Then
                        SetPictureFromFile(MyPhotoReducedFolder + im.myImageLocal)
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
