Imports System.IO

''' <summary>
''' The form's Text holds the image file path; halving writes a copy into the temp folder and points
''' Text at it.
''' </summary>
Public Class ImageFrm

    ''' <summary>
    ''' Every file in the temp folder is deleted, not only ones this form wrote; a missing folder
    ''' makes GetFiles throw.
    ''' </summary>
    Private Sub ImageFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim strTempList As String
        For Each strTempList In Directory.GetFiles(DataDirPath & "\temp\")
            Kill(strTempList)
        Next

    End Sub

    Private Sub ImageFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim filPointer As FileInfo
        filPointer = My.Computer.FileSystem.GetFileInfo(Text)
        ' Size in kilobytes with fractions, e.g. 1536 bytes shows "1.5K"; Trim drops the leading
        ' space Str adds.
        FileSizeLbl.Text = "File Size " & Trim(Str(filPointer.Length / 1024)) & "K"
        Dim FoundImage As Image
        ' FromFile keeps the file open until the image is disposed, so it is disposed once copied.
        ' The box shows the copy, as Mono's PictureBox draws nothing for the image as loaded.
        Using Loaded As Image = Image.FromFile(Text)
            FoundImage = New Bitmap(Loaded)
        End Using
        PicBox1.Image = FoundImage
    End Sub

    Private Sub HalfCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HalfCmd.Click
        Dim amCurrentImage As Bitmap
        amCurrentImage = New Bitmap(PicBox1.Image)
        ' CInt rounds halves to even: width 101 gives 50, width 103 gives 52.
        Dim amNewImage As New Bitmap(CInt(amCurrentImage.Width / 2), CInt(amCurrentImage.Height / 2))
        Dim amGraphics As Graphics
        amGraphics = Graphics.FromImage(amNewImage)
        amGraphics.DrawImage(amCurrentImage, 0, 0, amNewImage.Width, amNewImage.Height)
        amGraphics.Dispose()
        amCurrentImage.Dispose()
        PicBox1.Image = amNewImage
        Dim filPointer As FileInfo
        filPointer = My.Computer.FileSystem.GetFileInfo(Text)
        ' From here on Save copies the temp file rather than the original. The path is joined by
        ' Path.Combine: GDI+ saves it below, and under Mono it does not map "\".
        Text = Path.Combine(DataDirPath, "temp", filPointer.Name)

        ' The match ignores case; .JPEG, .TIFF and .PNG fall through to the message.
        Select Case UCase(filPointer.Extension)
            Case ".BMP"
                PicBox1.Image.Save(Text, System.Drawing.Imaging.ImageFormat.Bmp)
            Case ".GIF"
                PicBox1.Image.Save(Text, System.Drawing.Imaging.ImageFormat.Gif)
            Case ".JPG"
                PicBox1.Image.Save(Text, System.Drawing.Imaging.ImageFormat.Jpeg)
                ' A .tif file is a single page tagged image file 
            Case ".TIF"
                PicBox1.Image.Save(Text, System.Drawing.Imaging.ImageFormat.Tiff)
            Case Else
                MsgBox(filPointer.Extension & " is not a supported file image format")
                ' Nothing was written to temp, so Save keeps the original file.
                Text = filPointer.FullName
                Exit Sub
        End Select
        filPointer = My.Computer.FileSystem.GetFileInfo(Text)
        FileSizeLbl.Text = "File Size " & Trim(Str(filPointer.Length / 1024)) & "KB"
    End Sub

    Private Sub SaveCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveCmd.Click
        Dim strSourceFileName As String
        ' Does nothing when the file at Text no longer exists. Only the halved copy in temp is
        ' deleted once saved; the user's own picture stays.
        If My.Computer.FileSystem.FileExists(Text) Then
            Dim filPointer As FileInfo
            filPointer = My.Computer.FileSystem.GetFileInfo(Text)
            strSourceFileName = filPointer.Name
            BoatersMailFrm.SaveFileDialog1.Filter = "All Files (*.*)|*.*;"
            BoatersMailFrm.SaveFileDialog1.FilterIndex = 1
            BoatersMailFrm.SaveFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\"
            BoatersMailFrm.SaveFileDialog1.Title = "BelvaRo Mail Save Form"
            BoatersMailFrm.SaveFileDialog1.FileName = strSourceFileName
            If BoatersMailFrm.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                FileCopy(Text, BoatersMailFrm.SaveFileDialog1.FileName)
                If Text = Path.Combine(DataDirPath, "temp", strSourceFileName) Then Kill(Text)
            End If

        End If
    End Sub

End Class
