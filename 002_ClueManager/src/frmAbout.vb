Partial Public Class frmAbout

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caption is " About " followed by Title, so it starts with a space.
        Me.Text = " About " & Title
        lblTitle.Text = Title
        ' VersionDate goes on a second line under the version number.
        lblVersion.Text = "Version " & Globals.Version & vbCrLf & VersionDate
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
