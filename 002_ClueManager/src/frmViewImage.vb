Partial Public Class frmViewImage

    ''' <summary>
    ''' The one image to show; empty to show every image in the collection folder.
    ''' </summary>
    Private mImagePath As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByVal ImagePath As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mImagePath = ImagePath
    End Sub

    Private Sub frmViewImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim filename As String

        If mImagePath <> "" Then
            lboImageName.Items.Add(GetBaseFileName(mImagePath))
        Else
            For Each filename In System.IO.Directory.GetFiles(FolderSaveName)
                Select Case System.IO.Path.GetExtension(filename).ToLower
                    Case ".jpg", ".bmp", ".gif", ".tif", ".tiff"
                        lboImageName.Items.Add(GetBaseFileName(filename))
                End Select
            Next
        End If

        If lboImageName.Items.Count = 0 Then
            MsgBox("No image files in " & FolderSaveName, MsgBoxStyle.Information, Title)
            Me.Close()
            Exit Sub
        End If

        ' Selecting the first name shows its image.
        lboImageName.SelectedIndex = 0
    End Sub

    Private Sub lboImageName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lboImageName.SelectedIndexChanged
        frmAddImage.AutosizeImage(CombinePathAndBaseFileName(FolderSaveName, CStr(lboImageName.SelectedItem)), PictureBox1)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
