''' <summary>
''' Lets the user browse for an image, previews it, and on confirmation copies it to myImagePath
''' before handing control back to the form that opened this one. Before use, the caller sets
''' meLoadFrom, meLoadAs for the admission form, and myImagePath. Those values decide which form is
''' re-enabled, which picture box gets the image and which field gets focus. tmpFile is shared
''' between the browse and select handlers. Both the select and quit handlers re-enable the caller,
''' close WaitShadow and then close this form.
''' </summary>
Public Class WavesPhotoForm

    ''' <summary>
    ''' Selects the picture box on newStudAdmForm(stdIndex). Only "student", "father" and "mother"
    ''' are matched; any other value re-enables nothing there.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As String 'form from form was called
    ''' <summary>
    ''' Destination of the copy. Whether a file exists here afterwards decides between the real
    ''' image and the placeholder icon.
    ''' </summary>
    Public myImagePath As String

  <System.Diagnostics.DebuggerNonUserCode()> _
  Public Sub New()
    InitializeComponent()
    Me.MdiParent = MainMdi
    mainform.Show()
  End Sub

  Private Sub AlignMe()
    Me.Width = 510
    Me.Height = 320
    ' Centres the form inside mainwidth by mainheight2. For example, a mainwidth of 1024 gives a
    ' Left of (1024 - 510) / 2 = 257.
    Me.Left = (mainwidth - Me.Width) / 2
    Me.Top = (mainheight2 - Me.Height) / 2
    TabControl1.SelectedIndex = 1 'activate FromFile page

  End Sub

  Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    AlignMe()
    ' Only browsing is possible at start; Close and Grab stay disabled.
    btnOpen.Enabled = True
    btnClose.Enabled = False
    btnGrab.Enabled = False
  End Sub

  Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromFile.Click
    Try
      Dim myOFD As New OpenFileDialog
      If myOFD.ShowDialog = Windows.Forms.DialogResult.OK Then
        ' Remembered so the select handler knows what to copy.
        tmpFile = myOFD.FileName
        Dim newImg As Image = Image.FromFile(myOFD.FileName)
        ' Disposes the previous preview before replacing it, because Image.FromFile keeps its
        ' source file locked until disposal.
        If pbFromFile.Image IsNot Nothing Then pbFromFile.Image.Dispose()
        pbFromFile.Image = newImg
      Else
        ' Cancelling clears the path so a later select does not copy an earlier choice.
        tmpFile = String.Empty
      End If
    Catch ex As Exception
      tmpFile = String.Empty
      MessageBox.Show(ex.Message)
    End Try
  End Sub

  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFile.Click
    If Not String.IsNullOrEmpty(tmpFile) Then
      ' With no chosen file nothing is copied, and any file already at myImagePath is shown
      ' instead.
      FileCopy(tmpFile, myImagePath)
    End If
    ' The calling form is identified by a lowercase literal name or by the Name of the form
    ' instance. An unmatched value skips straight to closing.
    If meLoadFrom = "addledgerform" Then
      addledgerform.Enabled = True
      If System.IO.File.Exists(myImagePath) = True Then

        addledgerform.imgLedger.Image = Image.FromFile(myImagePath)
      Else
        addledgerform.MyImagePath = String.Empty
        addledgerform.imgLedger.Image = My.Resources.nophotoicon
      End If
      addledgerform.txtLName.Focus()
    ElseIf meLoadFrom = "newadmissionform" Then
      Select Case meLoadAs
        Case "student"
          newStudAdmForm(stdIndex).Enabled = True
          If System.IO.File.Exists(myImagePath) = True Then

            newStudAdmForm(stdIndex).pbSImage.Image = Image.FromFile(myImagePath)
          Else
            newStudAdmForm(stdIndex).mySimagePath = String.Empty
            newStudAdmForm(stdIndex).pbSImage.Image = My.Resources.nophotoicon
          End If
          newStudAdmForm(stdIndex).txtSName.Focus()
        Case "father"
          newStudAdmForm(stdIndex).Enabled = True
          If System.IO.File.Exists(myImagePath) = True Then

            newStudAdmForm(stdIndex).pbFimage.Image = Image.FromFile(myImagePath)
          Else
            newStudAdmForm(stdIndex).myFimagePath = String.Empty
            newStudAdmForm(stdIndex).pbFimage.Image = My.Resources.nophotoicon
          End If
          newStudAdmForm(stdIndex).txtFDOB.Focus()
        Case "mother"
          newStudAdmForm(stdIndex).Enabled = True
          If System.IO.File.Exists(myImagePath) = True Then

            newStudAdmForm(stdIndex).pbMImage.Image = Image.FromFile(myImagePath)
          Else
            newStudAdmForm(stdIndex).myMimagePath = String.Empty
            newStudAdmForm(stdIndex).pbMImage.Image = My.Resources.nophotoicon
          End If
          newStudAdmForm(stdIndex).txtMDOB.Focus()
      End Select
    ElseIf meLoadFrom = DoctorCreateForm.Name Then
      DoctorCreateForm.Enabled = True

      If System.IO.File.Exists(myImagePath) = True Then
        DoctorCreateForm.imgLedger.Image = Image.FromFile(DoctorCreateForm.MyImagePath)
      Else
        DoctorCreateForm.MyImagePath = String.Empty
        DoctorCreateForm.imgLedger.Image = My.Resources.nophotoicon
      End If
      DoctorCreateForm.txtName.Focus()
    ElseIf meLoadFrom = LoanCreateForm.Name Then
      LoanCreateForm.Enabled = True

      If System.IO.File.Exists(myImagePath) = True Then
        LoanCreateForm.PictureBox1.Image = Image.FromFile(LoanCreateForm.MyImagePath)
      Else
        LoanCreateForm.MyImagePath = String.Empty
        LoanCreateForm.PictureBox1.Image = My.Resources.nophotoicon
      End If
      LoanCreateForm.btnDocumentAddUpdate.Focus()
    End If

    ' Closes the overlay shown while this form was open, then closes this form itself.
    WaitShadow.Close()
    Me.Close()
  End Sub

  ''' <summary>
  ''' Returns to the caller without copying or changing any image. Only the ledger, admission and
  ''' doctor callers are re-enabled here.
  ''' </summary>
  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileQuit.Click

    If meLoadFrom = "addledgerform" Then
      addledgerform.Enabled = True
      addledgerform.txtLName.Focus()
    ElseIf meLoadFrom = "newadmissionform" Then
      Select Case meLoadAs
        Case "student"
          newStudAdmForm(stdIndex).Enabled = True
          newStudAdmForm(stdIndex).txtSName.Focus()
        Case "father"
          newStudAdmForm(stdIndex).Enabled = True
          newStudAdmForm(stdIndex).txtFDOB.Focus()
        Case "mother"
          newStudAdmForm(stdIndex).Enabled = True
          newStudAdmForm(stdIndex).txtMDOB.Focus()
      End Select
    ElseIf meLoadFrom = DoctorCreateForm.Name Then
      DoctorCreateForm.Enabled = True
      DoctorCreateForm.txtName.Focus()
    End If
    WaitShadow.Close()
    Me.Close()
  End Sub

  Public Enum PlayState As Integer
    Stopped = 0
    Paused = 1
    Running = 2
    Init = 3
  End Enum

  Private captured As Boolean = True
  Private bufferedSize As Integer
  Private savedArray() As Byte
  Private bmp As Image
  Dim hr As Integer
  Dim CurrentState As PlayState = PlayState.Stopped
  ''' <summary>
  ''' Parses hex 0X8000 to 32768, so WM_GRAPHNOTIFY evaluates to 32769.
  ''' </summary>
  Dim D As Integer = Convert.ToInt32("0X8000", 16)
  Public WM_GRAPHNOTIFY As Integer = D + 1
  Public Delegate Sub CaptureDone()
  Dim pic As Image
  ''' <summary>
  ''' Empty or Nothing means no file is pending copy; it is set only by the browse handler.
  ''' </summary>
  Dim tmpFile As String

End Class
