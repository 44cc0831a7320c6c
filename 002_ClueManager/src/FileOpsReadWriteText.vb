''' <summary>
''' Saves TextSave to a file of the given extension that the user picks in the dialog.
''' </summary>
Public Class FileOpsReadWriteText

    Public TextSave As String
    Private mDialog As SaveFileDialog

    Public Sub New(ByVal Extension As String, ByVal Description As String, ByVal Dialog As SaveFileDialog)
        mDialog = Dialog
        mDialog.DefaultExt = Extension
        mDialog.AddExtension = True
        mDialog.Filter = Description & " Files (*." & Extension & ")|*." & Extension
        mDialog.FilterIndex = 1
    End Sub

    ''' <summary>
    ''' False when the user cancels or the file can't be written.
    ''' </summary>
    Public Function FileSaveText() As Boolean
        If mDialog.ShowDialog() <> DialogResult.OK Then Return False
        Return FileOperations.WriteFile(FileNameAndPath, TextSave)
    End Function

    Public ReadOnly Property FileNameAndPath() As String
        Get
            Return mDialog.FileName
        End Get
    End Property

    ''' <summary>
    ''' The chosen file without its extension.
    ''' </summary>
    Public ReadOnly Property FileName() As String
        Get
            Return System.IO.Path.ChangeExtension(mDialog.FileName, Nothing)
        End Get
    End Property

End Class
