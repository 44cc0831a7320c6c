Imports ICSharpCode.SharpZipLib, System, System.IO
Imports ICSharpCode.SharpZipLib.Checksum
Imports ICSharpCode.SharpZipLib.Zip

Public Class Compress

    Public Shared Sub ZipIt(ByVal strSourceDir As String, ByVal strZipFileName As String)
        ' Only files directly in the folder are zipped; subfolders and their files are left out.
        Dim arrSourceFiles As String() = Directory.GetFiles(strSourceDir)
        Dim strFile As String
        Dim buffer() As Byte
        Dim i As Integer
        Dim z As New Crc32()

        'create file stream for the destination file
        Dim zs As New ZipOutputStream(File.Create(strZipFileName))
        zs.SetLevel(6)   '0-9, 9 being the highest level of compression


        'loop through files in source directory
        For Each strFile In arrSourceFiles

            'create file stream for the source file, and create a buffer based
            'on the file's length
            Dim fs As FileStream = File.OpenRead(strFile)
            ' Each file is read whole into memory, so its length must fit in an Integer; an empty
            ' file gives i = -1 and a zero-length buffer.
            i = CInt(fs.Length) - 1
            ReDim buffer(i)

            'read the file into the buffer
            fs.Read(buffer, 0, buffer.Length)

            'create a ZipEntry for this file in the destination .zip file
            Dim ze As New ZipEntry(Path.GetFileName(strFile))
            ' The entry is stamped with the time of zipping, not the file's own modification time.
            ze.DateTime = DateTime.Now

            'set the size of this ZipEntry to the size of the file we're reading
            ze.Size = fs.Length

            'close the filestream so we can use this variable again later with
            'another file
            fs.Close()

            'these three lines initalize the Crc32 variable "z" to zero, sets
            ' the values of the variable to buffer, and then tells the .zip file
            ' the value of z
            z.Reset()
            ' The CRC is taken over the same buffer written below, so the stored checksum matches
            ' the stored bytes.
            z.Update(buffer)
            ze.Crc = z.Value

            'put the next entry in the .zip file and write the buffer
            zs.PutNextEntry(ze)
            zs.Write(buffer, 0, buffer.Length)
        Next

        'close off the destination .zip file - this must be done at the end or
        ' else the .zip file will not be valid
        zs.Finish()
        zs.Close()

    End Sub

End Class
