' Lets the user pick an image file from FolderSaveName and previews it scaled to fit the picture
' box. Loading clears the shared ImageFileName and fills the list, and selecting the first entry
' triggers the first preview. Each selection change rebuilds the full path and passes it to
' AutosizeImage. Accept copies the selected name into ImageFileName; Cancel or closing the window
' leaves it empty, so callers can tell the two apart.
Imports System.Runtime.InteropServices

Partial Public Class frmAddImage
    Inherits System.Windows.Forms.Form
    Dim mComment As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmAddImage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '***************************************************************************
        '*  Purpose: Initialization Procedure
        '*
        '*  Inputs:  None
        '*  Returns: Nothing
        '***************************************************************************
        btnHelpBackup.Enabled = HelpExists
        ' Cleared here so any close other than Accept leaves it empty.
        ImageFileName = ""
        LoadImages()
        lboImageName.Focus()
        lboImageName.Update()

    End Sub


    Private Sub LoadImages()

        ' Each extension is searched separately, and the list keeps this order: jpg, bmp, gif,
        ' tif, then tiff.
        Dim jpgFiles() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.jpg")
        Dim bmpFiles() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.bmp")
        Dim gifFiles() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.gif")
        Dim tifFiles() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.tif")
        Dim tiffFiles() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.tiff")
        Dim i As Integer

        If (jpgFiles.Length + bmpFiles.Length + gifFiles.Length + tifFiles.Length + tiffFiles.Length) = 0 Then
            MsgBox("No image files in " & FolderSaveName, MsgBoxStyle.Information, Title)
            Exit Sub
        End If

        lboImageName.Items.Clear()
        For i = 0 To jpgFiles.Length - 1
            lboImageName.Items.Add(GetBaseFileName(jpgFiles(i)))
        Next
        For i = 0 To bmpFiles.Length - 1
            lboImageName.Items.Add(GetBaseFileName(bmpFiles(i)))
        Next
        For i = 0 To gifFiles.Length - 1
            lboImageName.Items.Add(GetBaseFileName(gifFiles(i)))
        Next
        For i = 0 To tifFiles.Length - 1
            ' On Windows "*.tif" also finds .tiff files; those are listed by the next loop.
            If Not tifFiles(i).ToLower.EndsWith(".tiff") Then lboImageName.Items.Add(GetBaseFileName(tifFiles(i)))
        Next
        For i = 0 To tiffFiles.Length - 1
            lboImageName.Items.Add(GetBaseFileName(tiffFiles(i)))
        Next
        ' This raises SelectedIndexChanged, so the first image is previewed at once.
        lboImageName.SelectedIndex = 0

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        '***************************************************************************
        '*  Purpose: click cancel button
        '*
        '*  Inputs:  None
        '*  Returns: Nothing
        '***************************************************************************
        Me.Close()

    End Sub

    Private Sub btnHelpBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelpBackup.Click

        '***************************************************************************
        '*  Purpose: Calls the user manual help on adding an image
        '*
        '*  Inputs:  None
        '*  Returns: Nothing
        '***************************************************************************
        Dim tempform As New Form
        ' Forces the temporary form's handle to be created so it can act as the owner passed to
        ' ShowHelp.
        tempform.CreateControl()
        Help.ShowHelp(tempform, ApplicationFolder & HelpFileName, "addimage.htm")
    End Sub

    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccept.Click

        ' Stores only the listed name, not the full path, converting the selected Object to
        ' String.
        ImageFileName = lboImageName.SelectedItem
        Me.Close()

    End Sub

    Private Sub lboImageName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lboImageName.SelectedIndexChanged

        Dim ImagePath As String = CombinePathAndBaseFileName(FolderSaveName, lboImageName.SelectedItem)
        AutosizeImage(ImagePath, PictureBox1)
        ' Keeps focus on the list so the arrow keys keep stepping through images.
        lboImageName.Focus()

    End Sub

    ''' <summary>
    ''' Shrinks an image to fit the box while keeping its aspect ratio, and never enlarges it; an
    ''' existing image is replaced.
    ''' </summary>
    Public Shared Sub AutosizeImage(ByVal ImagePath As String, ByVal picBox As PictureBox, Optional ByVal pSizeMode As PictureBoxSizeMode = PictureBoxSizeMode.CenterImage)

        Try
            ' The previous bitmap is disposed before replacement so each preview does not leave
            ' one undisposed.
            If picBox.Image IsNot Nothing Then picBox.Image.Dispose()
            picBox.Image = Nothing

            Dim bm As Drawing.Bitmap
            Dim bm2 As Drawing.Bitmap
            Dim gr As Drawing.Graphics

            Dim iScale As Double
            Dim heightScale As Double
            Dim widthScale As Double

            picBox.SizeMode = pSizeMode

            If System.IO.File.Exists(ImagePath) Then
                ' FromFile keeps the file locked until the bitmap is disposed; drawing into bm2
                ' and disposing bm releases the file while bm2 stays displayed.
                bm = System.Drawing.Image.FromFile(ImagePath)

                ' For a 1600x900 image in a 400x300 box, widthScale is 4 and heightScale is 3.
                widthScale = bm.Width / picBox.Width
                heightScale = bm.Height / picBox.Height

                If widthScale > 1 Or heightScale > 1 Then

                    ' The larger ratio is used so both sides fit; in the example dividing by 4
                    ' gives 400x225.
                    If widthScale > heightScale Then
                        iScale = widthScale
                    Else
                        iScale = heightScale
                    End If

                    bm2 = New Bitmap(CInt(bm.Width / iScale), CInt(bm.Height / iScale))
                    bm2.SetResolution(bm.HorizontalResolution, bm.VerticalResolution)
                    gr = Graphics.FromImage(bm2)
                    gr.InterpolationMode = Drawing2D.InterpolationMode.High

                    gr.DrawImage(bm, New Rectangle(0, 0, CInt(bm.Width / iScale), CInt(bm.Height / iScale)), 0, 0, bm.Width, bm.Height, GraphicsUnit.Pixel)
                    gr.Dispose()
                Else
                    ' When neither side exceeds the box, the image is copied at its own size.
                    bm2 = New Bitmap(bm.Width, bm.Height)
                    bm2.SetResolution(bm.HorizontalResolution, bm.VerticalResolution)
                    gr = Graphics.FromImage(bm2)
                    gr.InterpolationMode = Drawing2D.InterpolationMode.High

                    gr.DrawImage(bm, New Rectangle(0, 0, bm.Width, bm.Height), 0, 0, bm.Width, bm.Height, GraphicsUnit.Pixel)
                    gr.Dispose()
                End If

                bm.Dispose()

                picBox.Image = bm2
            Else
                picBox.Image = Nothing
            End If
        Catch ex As Exception
            ' The picture box was already emptied above, so any failure leaves it blank after the
            ' message.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
