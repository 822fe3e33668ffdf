' Runs a full-screen display for the customer that shows the cart, the total, an optional payment
' QR control and a cross-fading image slideshow. On load the form covers a chosen monitor and
' starts the slideshow. UpdateItems rebuilds the cart rows from a JSON string, and ShowQr centres
' the QR control over the form. The slideshow alternates two timers: SlideshowTimer waits and
' loads the next image, then FadeTimer fades the old image out over it and restarts
' SlideshowTimer. Both timers and the Paint handler share oldImage, newImage, currentImageIndex
' and fadeAlpha.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net.Http
Imports System.Web.Script.Serialization
Public Class CustomerDisplayForm
    ''' <summary>
    ''' Holds the cart from the last UpdateItems call and is replaced on every call.
    ''' </summary>
    Dim ItemList As List(Of CustomerDisplayItemClass) = New List(Of CustomerDisplayItemClass)
    ''' <summary>
    ''' A single QR control is reused for the life of the form; ShowQr adds it to the form and hides
    ''' it when the intent is empty.
    ''' </summary>
    Dim MyQr As New QrCodeUC
    Private Sub CustomerDisplayForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Get all screens attached to the system
        Dim screens As Screen() = Screen.AllScreens
        ' Choose the screen you want to display the form on 
        Dim targetScreen As Screen = screens(0)

        ' Use the configured screen, falling back to the first one if it does not exist
        If CustomerDisplayScreen > 0 Then
            Try
                ' An index past the last screen throws here; for example, a setting of 2 with two
                ' monitors falls back to screens(0).
                targetScreen = screens(CustomerDisplayScreen)
            Catch ex As Exception
                targetScreen = screens(0)
            End Try
        End If


        ' Set form properties to cover the entire screen
        Me.Width = targetScreen.Bounds.Width
        ' The sizes come from Bounds rather than WorkingArea, so the form also covers the taskbar
        ' area.
        Me.Height = targetScreen.Bounds.Height
        Me.Location = targetScreen.Bounds.Location
        ' The slideshow starts as an Async Sub, so Load returns before any server image has
        ' downloaded.
        btnStart_Click()
    End Sub


    Public Sub UpdateItems(ByVal Items As String, ByVal total As Double)


        Label4.Text = Format(total, currencyFormat)
        ' Only a zero total hides the QR; a nonzero total leaves its visibility as it was.
        If total = 0 Then
            MyQr.Visible = False
        End If


        LblTotalAmountFooter.Text = Format(total, currencyFormat)
        ' Create a JavaScriptSerializer object
        Dim serializer As New JavaScriptSerializer()
        ItemList = New List(Of CustomerDisplayItemClass)
        ' Items must be a JSON array whose fields match CustomerDisplayItemClass; malformed text
        ' throws to the caller.
        ItemList = serializer.Deserialize(Of List(Of CustomerDisplayItemClass))(Items)
        ' Disposing a control removes it from the panel, so the loop walks from the end to keep
        ' the remaining indices valid.
        For i As Integer = FlowLayoutPanel1.Controls.Count - 1 To 0 Step -1
            FlowLayoutPanel1.Controls(i).Dispose()
        Next
        FlowLayoutPanel1.Controls.Clear()
        Label2.Text = ItemList.Count & " item in your cart"
        For Each item In ItemList
            Dim newitem = New CustomerDisplayBilledItem
            newitem.ProductName = item.ProductName
            newitem.ItemSize = "Size: " & item.ItemSize
            newitem.ItemQty = "Qty: " & item.ItemQty
            newitem.ItemRate = item.ItemRate
            newitem.ItemAmount = item.ItemAmount
            newitem.IsDeleted = item.IsDeleted
            newitem.Width = FlowLayoutPanel1.Width - 20
            newitem.Height = 110
            FlowLayoutPanel1.Controls.Add(newitem)
            newitem.Show()
        Next
        ' Forces an immediate repaint so the new rows appear before the caller continues.
        Me.Refresh()

    End Sub


    ' Feature to Show Image Slider 

    Private imagePaths As List(Of String) = New List(Of String)()
    ''' <summary>
    ''' Points at the next image to load, not the one on screen.
    ''' </summary>
    Private currentImageIndex As Integer = 0
    Private oldImage, newImage As Image
    Private ImageFromServer As Boolean = False
    ''' <summary>
    ''' This is the opacity of the outgoing image. At 0.05 per 25 ms tick, a fade takes about 20
    ''' ticks, or roughly half a second.
    ''' </summary>
    Private fadeAlpha As Single = 1.0F
    Private Const FADE_STEPS As Single = 0.05F

    Private Async Sub btnStart_Click()
        Dim folderPath As String = My.Application.Info.DirectoryPath & "\MySlideshow"

        ' The server list is requested only inside this branch, so without the local folder there
        ' is no slideshow at all.
        If Directory.Exists(folderPath) Then
            ' Get all image file paths in the folder
            imagePaths.Clear()
            imagePaths.AddRange(Directory.GetFiles(folderPath, "*.jpg", SearchOption.AllDirectories))
            imagePaths.AddRange(Directory.GetFiles(folderPath, "*.png", SearchOption.AllDirectories))

            Try
                Dim appLogindata = New With {.eKyc = New With {.loginid = CuInfo.licNo, .branch = Module1.compid, .mobileno = UserPower.UserMobileNo, .fileName = "", .folderName = "", .imageData = ""}}
                Dim serializer As New JavaScriptSerializer()
                Dim response As String = String.Empty
                response = serializer.Serialize(appLogindata)
                Dim ser As New appLoginSer.appLoginSer1()
                Dim writereturn = ser.GetImagefile_Addvertise(response)
                ' A reply with no comma is ignored and the local files stay in use; a list of two
                ' or more addresses replaces them. Any failure is swallowed, which also keeps the
                ' local files.
                If InStr(writereturn, ",") > 0 Then
                    imagePaths = serializer.Deserialize(Of List(Of String))(writereturn)
                    If imagePaths.Count > 1 Then
                        ImageFromServer = True
                    End If

                End If
            Catch ex As Exception
            End Try

            ' Ensure there are at least two images for a slideshow
            If imagePaths.Count > 1 Then

                If ImageFromServer Then
                    Try
                        ' If this download fails, oldImage stays Nothing and the first fade is not
                        ' drawn.
                        oldImage = Await DownloadImage(imagePaths(currentImageIndex))
                    Catch ex As Exception
                    End Try
                Else
                    oldImage = Image.FromFile(imagePaths(currentImageIndex))
                End If


                ImageSlider.Image = Nothing
                ' Load and display the first image using its file path
                ImageSlider.Image = oldImage
                ' Moves to the second image, which is always valid because at least two paths
                ' exist.
                currentImageIndex += 1

                ' Set timer values for slideshow delay and fading effect
                SlideshowTimer.Interval = 8000
                FadeTimer.Interval = 25

                ' Start the slideshow
                SlideshowTimer.Start()
            Else
                MessageBox.Show("You need at least two images in the folder for a slideshow.")
            End If
        Else
            MessageBox.Show("The specified folder does not exist.")
        End If
    End Sub

    Private Async Sub SlideshowTimer_Tick(sender As Object, e As EventArgs) Handles SlideshowTimer.Tick
        ' Stopping first keeps another tick from starting while the await is pending.
        SlideshowTimer.Stop()

        If ImageFromServer Then
            Try
                newImage = Await DownloadImage(imagePaths(currentImageIndex))

            Catch ex As Exception
                ' A failed download skips that address without fading, wrapping to 0 past the end,
                ' and waits for the next interval.
                currentImageIndex += 1
                If currentImageIndex >= imagePaths.Count Then
                    currentImageIndex = 0
                End If
                SlideshowTimer.Start()
                Return
            End Try

        Else
            newImage = Image.FromFile(imagePaths(currentImageIndex))
        End If

        ' Resets the opacity and hands control to FadeTimer.
        fadeAlpha = 1.0F
        FadeTimer.Start()
    End Sub

    Private Sub FadeTimer_Tick(sender As Object, e As EventArgs) Handles FadeTimer.Tick
        fadeAlpha -= FADE_STEPS
        If fadeAlpha > 0.0F Then
            ' Each repaint redraws the crossfade at the lowered alpha.
            ImageSlider.Invalidate()
        Else
            FadeTimer.Stop()
            ' The new image is assigned to the PictureBox before the old one is disposed, so the
            ' control never holds a disposed image.
            ImageSlider.Image = newImage
            If oldImage IsNot Nothing Then
                oldImage.Dispose()
            End If
            oldImage = newImage
            newImage = Nothing
            currentImageIndex += 1
            ' Wraps the index; with three images the next loads run 2, 0, 1, 2 and so on.
            If currentImageIndex >= imagePaths.Count Then
                currentImageIndex = 0
            End If
            SlideshowTimer.Start()
        End If
    End Sub

    Private Sub ImageSlider_Paint(sender As Object, e As PaintEventArgs) Handles ImageSlider.Paint
        ' Draws only during a fade; at other times the PictureBox shows its Image normally.
        If FadeTimer.Enabled AndAlso oldImage IsNot Nothing AndAlso newImage IsNot Nothing Then
            e.Graphics.Clear(ImageSlider.BackColor)
            Dim newImageRect As Rectangle = CalculateZoomRectangle(ImageSlider, newImage)
            Dim oldImageRect As Rectangle = CalculateZoomRectangle(ImageSlider, oldImage)
            e.Graphics.DrawImage(newImage, newImageRect)
            ' Matrix33 scales the alpha channel, so the old image is drawn over the new one at
            ' fadeAlpha opacity and gradually reveals it.
            Dim cm As New ColorMatrix()
            cm.Matrix33 = fadeAlpha
            Using imgAttributes As New ImageAttributes()
                imgAttributes.SetColorMatrix(cm, ColorMatrixFlag.Default, ColorAdjustType.Bitmap)
                e.Graphics.DrawImage(oldImage, oldImageRect, 0, 0, oldImage.Width, oldImage.Height, GraphicsUnit.Pixel, imgAttributes)

            End Using
        End If
    End Sub

    ''' <summary>The slideshow's image at a server address, read whole and decoded.</summary>
    Private Shared Async Function DownloadImage(url As String) As Task(Of Image)
        ' Creates a new client for each download.
        Using httpClient As New HttpClient()
            Dim bytes = Await httpClient.GetByteArrayAsync(url)
            Using ms As New MemoryStream(bytes)
                Return System.Drawing.Image.FromStream(ms)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Fits the image inside the container while keeping its aspect ratio, centred on the spare
    ''' axis. For a 800x400 box and a 1000x1000 image, 2.0 &gt; 1.0, so the result is 400x400 at x
    ''' offset 200.
    ''' </summary>
    Private Function CalculateZoomRectangle(container As PictureBox, imageToFit As Image) As Rectangle
        Dim containerAspectRatio As Single = CSng(container.ClientSize.Width) / CSng(container.ClientSize.Height)
        Dim imageAspectRatio As Single = CSng(imageToFit.Width) / CSng(imageToFit.Height)
        Dim resultWidth, resultHeight As Integer
        Dim offsetX, offsetY As Integer
        If containerAspectRatio > imageAspectRatio Then
            resultHeight = container.ClientSize.Height
            resultWidth = CInt(resultHeight * imageAspectRatio)
            offsetY = 0
            offsetX = CInt((container.ClientSize.Width - resultWidth) / 2)
        Else
            resultWidth = container.ClientSize.Width
            resultHeight = CInt(resultWidth / imageAspectRatio)
            offsetX = 0
            offsetY = CInt((container.ClientSize.Height - resultHeight) / 2)
        End If

        Return New Rectangle(offsetX, offsetY, resultWidth, resultHeight)
    End Function


    Public Sub ShowQr(ByVal intent As String, ByVal amount As Double)

        ' An empty intent only hides the QR; the amount is ignored.
        If intent.Length > 0 Then
            ' The amount is shown in its default string form, not in currencyFormat.
            MyQr.LblAmount.Text = "Pay: " & amount
            MyQr.Intent = intent
            MyQr.Left = (Me.Width - MyQr.Width) / 2
            MyQr.Top = (Me.Height - MyQr.Height) / 2
            Me.Controls.Add(MyQr)
            MyQr.ShowQr()
            MyQr.Show()
            ' Brings the QR to the front so it stays above the slideshow and the cart controls.
            MyQr.BringToFront()
        Else
            MyQr.Visible = False
        End If

    End Sub

End Class
