' Shows the cart and a slideshow on a customer-facing display. On load the form covers the chosen
' screen and starts the slideshow; callers then push cart contents through UpdateItems as a JSON
' list, which is rebuilt into one row control per item. The slideshow uses two timers in turn:
' SlideshowTimer loads the image at currentImageIndex into newImage, then FadeTimer lowers
' fadeAlpha while the Paint handler draws oldImage over newImage. When the fade ends, newImage
' becomes oldImage, the index wraps and SlideshowTimer restarts, so the handlers share imagePaths,
' currentImageIndex, oldImage and newImage.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Net.Http
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TrackBar

Public Class CustomerDisplayForm
    ''' <summary>
    ''' Replaced by a newly deserialized list on every UpdateItems call.
    ''' </summary>
    Dim ItemList As New List(Of ItemModule.CustomerDisplayItemClass)

#Region "ImageFadingVariables"
    Dim imagePaths As New List(Of String) ' List to store image file paths
    Dim currentImageIndex As Integer = 0 ' Current image index
    Dim oldImage As Image ' Original image to be faded from
    Dim newImage As Image ' New image to be faded to
    ''' <summary>
    ''' Set to True only when the web service returns more than one path; it then makes the
    ''' slideshow download each path over HTTP instead of reading a file.
    ''' </summary>
    Dim ImageFromServer As Boolean = False
    ''' <summary>
    ''' Runs from 1 down to 0. At 0.05 per 25 ms tick a fade takes about 20 ticks, roughly half a
    ''' second.
    ''' </summary>
    Dim fadeAlpha As Single = 1.0F
    Const FADE_STEPS As Single = 0.05F
    ''' <summary>
    ''' Shared by every download, both the first image and each later slide.
    ''' </summary>
    Private Shared ReadOnly slideClient As New HttpClient()
#End Region
    Private Sub CustomerDisplayForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim screens As Screen() = Screen.AllScreens
        Dim secondScreen As Screen = screens(0) ' Default to the primary screen

        ' Check for the user-selected screen
        If TransactionsModule.CustomerDisplayScreen > 0 Then
            Try
                secondScreen = screens(TransactionsModule.CustomerDisplayScreen)
            Catch ex As Exception
                secondScreen = screens(0)
            End Try
        End If

        ' Set the form's size and location based on the secondary screen
        Me.Width = secondScreen.Bounds.Width
        Me.Height = secondScreen.Bounds.Height
        Me.Location = secondScreen.Bounds.Location

        ' An Async Sub, so Load returns once it reaches its first Await rather than waiting for
        ' the first image download.
        btnStart_Click()


    End Sub
    ''' <summary>
    ''' Items must be a JSON array of CustomerDisplayItemClass; the whole row list is rebuilt on
    ''' each call rather than patched.
    ''' </summary>
    Public Sub UpdateItems(Items As String, total As Double)
        Label4.Text = Format(total, SetupsModule.currencyFormat)
        LblTotalAmountFooter.Text = Format(total, SetupsModule.currencyFormat)

        Dim j As New JavaScriptSerializer()
        ItemList = New List(Of ItemModule.CustomerDisplayItemClass)
        ItemList = j.Deserialize(Of List(Of ItemModule.CustomerDisplayItemClass))(Items)
        ' The controls are copied out before Clear because Clear only detaches them; each is
        ' disposed afterwards. With no controls the array is empty and nothing is disposed.
        Dim oldItems(Me.FlowLayoutPanel1.Controls.Count - 1) As Control
        Me.FlowLayoutPanel1.Controls.CopyTo(oldItems, 0)
        Me.FlowLayoutPanel1.Controls.Clear()
        For Each c As Control In oldItems
            c.Dispose()
        Next
        Me.FlowLayoutPanel1.AutoScroll = True

        Label2.Text = ItemList.Count & " item in your cart"

        For Each i In ItemList
            Dim cdi As New CustomerDisplayBilledItem
            cdi.ProductName = i.ProductName
            cdi.ItemSize = "Size: " + i.ItemSize
            ' Mid keeps the first three characters of the unit, so "Kilogram" shows as "Kil".
            cdi.ItemQty = "Qty: " & i.ItemQty & " " & Mid(i.ItemUnit, 1, 3)
            cdi.ItemRate = Format(i.ItemRate, SetupsModule.currencyFormat) + "/" & Mid(i.ItemUnit, 1, 3)
            cdi.ItemAmount = i.ItemAmount
            cdi.IsDeleted = i.IsDeleted
            cdi.ImgServer = i.ImgServer
            cdi.Image = i.Image

            ' Each row is 25 pixels narrower than the panel so it fits beside the vertical
            ' scrollbar that AutoScroll can show.
            cdi.Width = Me.FlowLayoutPanel1.Width - 25
            cdi.Height = 110

            Me.FlowLayoutPanel1.Controls.Add(cdi)
            cdi.Show()
        Next

        If Me.FlowLayoutPanel1.Controls.Count > 0 Then
            ' Scrolls to the last row added, so the newest cart entry is in view.
            FlowLayoutPanel1.ScrollControlIntoView(FlowLayoutPanel1.Controls(Me.FlowLayoutPanel1.Controls.Count - 1))
        End If

        Me.Refresh()

    End Sub

#Region "ImageFading"


    Private Sub FadeTimer_Tick(sender As Object, e As EventArgs) Handles FadeTimer.Tick
        fadeAlpha -= FADE_STEPS
        If fadeAlpha > 0 Then
            ImageSlider.Invalidate() ' Trigger repaint
        Else
            ' Fade complete, clean up and prepare for next image
            FadeTimer.Stop()
            ' The PictureBox is given the new image before the old one is disposed, so it never
            ' holds a disposed image.
            ImageSlider.Image = newImage ' Set the fully opaque new image
            If oldImage IsNot Nothing Then oldImage.Dispose() ' Dispose the old image
            oldImage = newImage
            newImage = Nothing

            ' Prepare for the next image
            currentImageIndex += 1
            ' Wraps to the start, e.g. with 3 paths index 2 becomes 3 and then 0.
            If currentImageIndex >= imagePaths.Count Then
                currentImageIndex = 0
            End If
            SlideshowTimer.Start()
        End If
    End Sub

    Private Sub ImageSlider_Paint(sender As Object, e As PaintEventArgs) Handles ImageSlider.Paint
        ' Custom drawing happens only while a fade is running and both images exist; otherwise the
        ' PictureBox shows its Image as usual.
        If FadeTimer.Enabled AndAlso oldImage IsNot Nothing AndAlso newImage IsNot Nothing Then
            e.Graphics.Clear(ImageSlider.BackColor)

            ' Calculate the zoomed rectangle for both old and new images
            Dim newImageZoomRect As Rectangle = CalculateZoomRectangle(ImageSlider, newImage)
            Dim oldImageZoomRect As Rectangle = CalculateZoomRectangle(ImageSlider, oldImage)

            ' Draw the new image directly for clarity
            e.Graphics.DrawImage(newImage, newImageZoomRect)

            ' Draw the old image with fading effect
            Dim cm As New ColorMatrix
            ' Matrix33 scales each pixel's alpha, so the old image fades out over the fully drawn
            ' new one as fadeAlpha falls.
            cm.Matrix33 = fadeAlpha ' Set the alpha transparency

            Using ia As New ImageAttributes
                ia.SetColorMatrix(cm, ColorMatrixFlag.Default, ColorAdjustType.Bitmap)
                e.Graphics.DrawImage(oldImage, oldImageZoomRect, 0, 0, oldImage.Width, oldImage.Height, GraphicsUnit.Pixel, ia)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Fits the image inside the PictureBox while keeping its aspect ratio and centres it. Example:
    ''' an 800x400 box (ratio 2.0) and a 1000x1000 image (ratio 1.0) give height 400, width 400 and
    ''' xOffset 200.
    ''' </summary>
    Private Function CalculateZoomRectangle(container As PictureBox, imageToFit As Image) As Rectangle
        Dim containerAspectRatio As Single = CSng(container.ClientSize.Width) / CSng(container.ClientSize.Height)
        Dim imageAspectRatio As Single = CSng(imageToFit.Width) / CSng(imageToFit.Height)

        Dim drawWidth As Integer
        Dim drawHeight As Integer
        Dim xOffset As Integer
        Dim yOffset As Integer

        If containerAspectRatio > imageAspectRatio Then
            drawHeight = container.ClientSize.Height
            drawWidth = drawHeight * imageAspectRatio
            yOffset = 0
            xOffset = (container.ClientSize.Width - drawWidth) / 2
        Else
            drawWidth = container.ClientSize.Width
            drawHeight = drawWidth / imageAspectRatio
            xOffset = 0
            yOffset = (container.ClientSize.Height - drawHeight) / 2
        End If

        Return New Rectangle(xOffset, yOffset, drawWidth, drawHeight)
    End Function


#End Region


    Public Sub ShowQr(intent As String, amount As Double)

        Dim s As String = intent

        Dim l As Integer = intent.Length
    End Sub


    ''' <summary>
    ''' The timer is stopped first so no further tick fires while the download is awaited;
    ''' FadeTimer_Tick or the failure path restarts it.
    ''' </summary>
    Private Async Sub SlideshowTimer_Tick(sender As Object, e As EventArgs) Handles SlideshowTimer.Tick
        SlideshowTimer.Stop()

        ' Load and preload the next image
        If ImageFromServer Then
            Try
                Dim imageBytes As Byte() = Await slideClient.GetByteArrayAsync(imagePaths(currentImageIndex))
                Using ms As New MemoryStream(imageBytes)
                    Using img As Image = Image.FromStream(ms)
                        newImage = New Bitmap(img)
                    End Using
                End Using
            Catch ex As Exception
                ' A failed download skips to the next path and retries after another full
                ' interval, with no fade.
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

        ' Restores full opacity of the old image before the fade starts.
        fadeAlpha = 1.0F
        FadeTimer.Start()

    End Sub

    ''' <summary>
    ''' Runs only if the MySlideshow folder exists. Local .jpg files are listed before .png files,
    ''' then the web service list, if it qualifies, replaces the local list.
    ''' </summary>
    Private Async Sub btnStart_Click()
        ' Define the background image folder path
        Dim backgroundFolderPath As String = My.Application.Info.DirectoryPath & "\MySlideshow"

        ' Check if the background image folder exists
        If Directory.Exists(backgroundFolderPath) Then
            ' Load all image files from the background folder

            imagePaths.Clear()

            imagePaths.AddRange(Directory.GetFiles(backgroundFolderPath, "*.jpg", SearchOption.AllDirectories))
            imagePaths.AddRange(Directory.GetFiles(backgroundFolderPath, "*.png", SearchOption.AllDirectories))

            Try


                Dim cd = New With {.eKyc = New With {.loginid = MainModule.CuInfo.licNo, .branch = MainModule.CompId, .mobileno = PowerModule.pwd_UserMobileNo, .fileName = "", .folderName = "", .imageData = ""}}
                Dim j As New JavaScriptSerializer()
                Dim json As String = String.Empty
                json = j.Serialize(cd) ' Serialize the object to a JSON string

                Dim ws As New myWebService.appLoginSer1
                Dim jsonString As String = ws.GetImagefile_Addvertise(json)

                ' Only a response containing a comma is parsed as a JSON list of addresses;
                ' otherwise the local file list stays in use.
                If InStr(jsonString, ",") > 0 Then
                    imagePaths = j.Deserialize(Of List(Of String))(jsonString) ' Deserialize json string to a list of image addresses
                    If imagePaths.Count > 1 Then
                        ImageFromServer = True
                    End If
                End If


            Catch ex As Exception

            End Try

            ' Initialize the image PictureBox and start the slideshow timer
            If imagePaths.Count > 1 Then

                If ImageFromServer Then
                    Try
                        Dim imageBytes As Byte() = Await slideClient.GetByteArrayAsync(imagePaths(currentImageIndex))
                        Using ms As New MemoryStream(imageBytes)
                            Using img As Image = Image.FromStream(ms)
                                oldImage = New Bitmap(img)
                            End Using
                        End Using
                    Catch ex As Exception
                        ' If the first image fails to download, the slideshow never starts.
                        Return
                    End Try
                Else
                    oldImage = Image.FromFile(imagePaths(currentImageIndex))
                End If

                ImageSlider.Image = oldImage
                ' The first image is already on screen, so the first tick loads the second.
                currentImageIndex += 1

                ' The timer measures from the end of each fade, so each image stays about 8
                ' seconds plus download time.
                SlideshowTimer.Interval = 8000 ' Image stays for 8 seconds
                FadeTimer.Interval = 25 ' Fade step interval
                SlideshowTimer.Start()

            End If
        End If
    End Sub

End Class
