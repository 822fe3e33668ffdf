' Shows the combined short and full company name in title case on load; each ShowQr call replaces
' the picture with the image QrCode_Generator builds from Intent.
Imports System.Globalization

Public Class QrCodeUC
    Private _intent As String = String.Empty

    Public Property Intent() As String
        Get
            Return _intent
        End Get
        Set(ByVal value As String)
            _intent = value
        End Set
    End Property

    Private Sub QrCodeUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ui As TextInfo = CultureInfo.CurrentCulture.TextInfo
        ' ToTitleCase leaves all-capital words as they are, so lowering first turns "ACME LTD"
        ' into "Acme Ltd".
        LblName.Text = ui.ToTitleCase((CompanyModule.compshort & " " & CompanyModule.compname).ToLower())
    End Sub

    Public Sub ShowQr()
        Dim oldImage As System.Drawing.Image = WavesPicBoxRC1.Image
        ' Detaching the old image before disposing it keeps the picture box from holding a
        ' disposed image, and disposing frees each replaced image on repeated calls.
        WavesPicBoxRC1.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        WavesPicBoxRC1.Image = QrCode_Generator(Intent)
    End Sub
End Class
