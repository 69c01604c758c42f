' Merges the images found in a chosen folder into one PDF, one image per page, through a Windows
' Forms window. The user picks or drags in a source and an output folder and chooses a page
' format. btnConvert_Click checks these on the UI thread and hands them to ConvertImagesToPdf on a
' worker task. That method lists files with GetImageFiles, works out each page size, draws each
' image through AddImageToPdf and reports progress back with Me.Invoke. Named custom page sizes
' are kept in the executable's appSettings as CustomSize_ keys: the custom-size dialog writes them
' through SaveCustomSize, LoadCustomSizes lists them at startup, and the converter reads them
' again for each page.
Imports System.Configuration
Imports System.Drawing.Printing
Imports System.IO
Imports System.Threading
Imports QRCoder
Imports Microsoft.VisualBasic.ApplicationServices
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Public Class Form1

    ''' <summary>
    ''' Accepts a drag only when the first dropped path is an existing directory. Dropped files, or
    ''' data that is not a file drop, leave the effect at None, so no DragDrop follows.
    ''' </summary>
    Private Sub TxtFolderPathoutput_DragEnter(sender As Object, e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim paths = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            If paths.Length > 0 AndAlso Directory.Exists(paths(0)) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fires only after DragEnter granted Copy, so paths has at least one entry and the first is a
    ''' folder. Any further dropped items are ignored.
    ''' </summary>
    Private Sub TxtFolderPathoutput_DragDrop(sender As Object, e As DragEventArgs)
        Dim paths = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
        DirectCast(sender, TextBox).Text = paths(0)
    End Sub

    ''' <summary>
    ''' Same rule as the output box, applied to the source folder box; only the first dropped folder
    ''' is used.
    ''' </summary>
    Private Sub TxtFolderPath_DragDrop(sender As Object, e As DragEventArgs)
        Dim paths = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
        DirectCast(sender, TextBox).Text = paths(0)
    End Sub

    ''' <summary>
    ''' Mirrors TxtFolderPathoutput_DragEnter: only an existing directory as the first item is
    ''' accepted.
    ''' </summary>
    Private Sub TxtFolderPath_DragEnter(sender As Object, e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim paths = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            If paths.Length > 0 AndAlso Directory.Exists(paths(0)) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The drag handlers are attached here rather than through Handles, so they only take
        ' effect once the form has loaded.
        AddHandler Me.txtFolderPathoutput.DragEnter, AddressOf TxtFolderPathoutput_DragEnter
        AddHandler Me.txtFolderPathoutput.DragDrop, AddressOf TxtFolderPathoutput_DragDrop
        AddHandler Me.txtFolderPath.DragEnter, AddressOf TxtFolderPath_DragEnter
        AddHandler Me.txtFolderPath.DragDrop, AddressOf TxtFolderPath_DragDrop
        ' Selecting the first format keeps SelectedItem set before the convert button reads it. It
        ' also raises SelectedIndexChanged once.
        If cmbOutputFormat.Items.Count > 0 Then
            cmbOutputFormat.SelectedIndex = 0
        End If
        ' Saved custom sizes are appended after the entries already in the list.
        LoadCustomSizes()
    End Sub

    Private Sub LoadCustomSizes()
        ' Reads the configuration file that belongs to the executable, so names saved in earlier
        ' sessions reappear after a restart.
        Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        Dim settings As AppSettingsSection = config.AppSettings

        For Each key As String In settings.Settings.AllKeys
            ' Only keys with the CustomSize_ prefix are sizes: CustomSize_Card is listed as Card.
            ' The Contains check keeps a name from being listed twice.
            If key.StartsWith("CustomSize_") Then
                Dim sizeName As String = key.Replace("CustomSize_", "")
                If Not cmbOutputFormat.Items.Contains(sizeName) Then
                    cmbOutputFormat.Items.Add(sizeName)
                End If
            End If
        Next
    End Sub

    Private Sub btnSelectFolder_Click(sender As Object, e As EventArgs) Handles btnSelectFolder.Click
        Using folderDialog As New FolderBrowserDialog
            If folderDialog.ShowDialog() = DialogResult.OK Then
                txtFolderPath.Text = folderDialog.SelectedPath

                ' 如果勾选了“同源文件夹”，则同时更新输出文件夹路径
                If CheckBoxSameToINI.Checked Then
                    txtFolderPathoutput.Text = folderDialog.SelectedPath
                End If
            End If
        End Using
    End Sub

    Private Sub ButtonOutputChoose_Click(sender As Object, e As EventArgs) Handles ButtonOutputChoose.Click
        Using folderDialog As New FolderBrowserDialog
            If folderDialog.ShowDialog() = DialogResult.OK Then
                txtFolderPathoutput.Text = folderDialog.SelectedPath
            End If
        End Using
    End Sub

    Private Sub btnConvert_Click(sender As Object, e As EventArgs) Handles btnConvert.Click
        ' 确保文件夹路径有效
        Dim sourceFolderPath As String = txtFolderPath.Text
        ' Runs before anything is disabled, so a bad path just returns and leaves the form usable.
        If String.IsNullOrEmpty(sourceFolderPath) OrElse Not Directory.Exists(sourceFolderPath) Then
            MessageBox.Show("请选择一个有效的源文件夹路径。")
            Return
        End If

        Dim outputFolderPath As String
        ' When the same-folder box is checked, the output text box is not checked at all and the
        ' PDF is written beside the source images.
        If CheckBoxSameToINI.Checked Then
            ' 如果勾选了“同源文件夹”，则将输出文件夹路径设置为源文件夹路径
            outputFolderPath = sourceFolderPath
        Else
            outputFolderPath = txtFolderPathoutput.Text
            If String.IsNullOrEmpty(outputFolderPath) OrElse Not Directory.Exists(outputFolderPath) Then
                MessageBox.Show("请选择一个有效的输出文件夹路径。")
                Return
            End If
        End If

        ' 获取设置
        Dim includeSubfolders As Boolean = chkIncludeSubfolders.Checked
        ' All settings are read here on the UI thread, before the task starts, because the worker
        ' receives only plain values.
        Dim outputFormat As String = cmbOutputFormat.SelectedItem.ToString()

        ' 在子线程中执行转换任务
        ' The button stays disabled until the worker ends, so only one conversion runs at a time.
        btnConvert.Enabled = False
        ' Task.Run returns at once and the task is not awaited. Exceptions from the conversion
        ' reach the user only through the Catch below.
        Task.Run(Sub()
                     Try
                         ConvertImagesToPdf(sourceFolderPath, outputFolderPath, includeSubfolders, outputFormat)
                     Catch ex As Exception
                         ' Me.Invoke blocks the worker until the UI thread has run the delegate,
                         ' so the message box is shown before Finally runs.
                         Me.Invoke(New Action(Sub()
                                                  lblStatus1.Text = "转换失败！"
                                                  MessageBox.Show($"转换失败：{ex.Message}")
                                              End Sub))
                     Finally
                         ' Finally also runs after the early Returns inside ConvertImagesToPdf,
                         ' such as when no images are found, so the button comes back in every
                         ' case.
                         Me.Invoke(New Action(Sub() btnConvert.Enabled = True))
                     End Try
                 End Sub)
    End Sub

    ' 此方法在主线程上调用
    Private Sub SaveCustomSize(sizeWidth As Double, sizeHeight As Double, sizeName As String)
        Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        Dim settings As AppSettingsSection = config.AppSettings

        ' The value is stored as width x height in millimetres. A width of 100 and a height of 150
        ' saved as Card become CustomSize_Card = 100x150.
        Dim key As String = $"CustomSize_{sizeName}"
        If Not settings.Settings.AllKeys.Contains(key) Then
            settings.Settings.Add(key, $"{sizeWidth}x{sizeHeight}")
        Else
            settings.Settings(key).Value = $"{sizeWidth}x{sizeHeight}"
        End If

        ' Modified mode writes only the changed settings. RefreshSection drops the cached
        ' appSettings so that later reads through ConfigurationManager see the new value.
        config.Save(ConfigurationSaveMode.Modified)
        ConfigurationManager.RefreshSection("appSettings")
    End Sub

    Private Sub cmbOutputFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOutputFormat.SelectedIndexChanged
        ' Choosing the custom entry opens the size dialog. After a save, the new name is selected,
        ' which enters this handler again but does not reopen the dialog because the text differs.
        If cmbOutputFormat.SelectedItem.ToString() = "自定义" Then
            ShowCustomSizeWindow()
        End If
    End Sub

    Private Sub ShowCustomSizeWindow()
        ' The dialog is built in code each time it opens and is disposed once ShowDialog returns.
        Dim customSizeForm As New Form()
        customSizeForm.Text = "输入自定义尺寸"
        customSizeForm.Size = New Size(350, 270) ' 调整大小以适应布局
        customSizeForm.StartPosition = FormStartPosition.CenterParent

        Dim lblWidth As New Label() With {.Text = "宽度 (mm):", .Location = New Point(20, 20), .Width = 120}
        Dim txtWidth As New TextBox() With {.Location = New Point(140, 20), .Width = 120}

        Dim lblHeight As New Label() With {.Text = "高度 (mm):", .Location = New Point(20, 60), .Width = 120}
        Dim txtHeight As New TextBox() With {.Location = New Point(140, 60), .Width = 120}

        Dim lblName As New Label() With {.Text = "尺寸名称:", .Location = New Point(20, 100), .Width = 120}
        Dim txtName As New TextBox() With {.Location = New Point(140, 100), .Width = 120}

        ' 把 btnSave 的定义放在事件处理程序之前
        Dim btnSave As New Button() With {.Text = "保存", .Location = New Point(100, 150), .Width = 120, .Height = 40}

        ' 设置事件处理程序
        AddHandler btnSave.Click, Sub()
                                      Dim widthValue As Double
                                      Dim heightValue As Double
                                      Dim sizeName As String = txtName.Text

                                      ' Both sizes must parse as Double and the name must be
                                      ' non-empty. Otherwise the warning below shows and the
                                      ' dialog stays open.
                                      If Double.TryParse(txtWidth.Text, widthValue) AndAlso Double.TryParse(txtHeight.Text, heightValue) AndAlso Not String.IsNullOrEmpty(sizeName) Then
                                          ' 验证名称是否已存在
                                          Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                                          Dim settings As AppSettingsSection = config.AppSettings
                                          Dim key As String = $"CustomSize_{sizeName}"

                                          ' An existing name is overwritten only after the user
                                          ' confirms. Answering No returns with the dialog still
                                          ' open, so another name can be typed.
                                          If settings.Settings.AllKeys.Contains(key) Then
                                              Dim result As DialogResult = MessageBox.Show($"名称为'{sizeName}'的自定义尺寸已存在，是否覆盖？", "确认覆盖", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                                              If result = DialogResult.Yes Then
                                                  ' 保存自定义尺寸
                                                  SaveCustomSize(widthValue, heightValue, sizeName)
                                              Else
                                                  Return
                                              End If
                                          Else
                                              ' 保存自定义尺寸
                                              SaveCustomSize(widthValue, heightValue, sizeName)
                                          End If

                                          ' 将自定义尺寸添加到下拉列表
                                          If cmbOutputFormat.Items.Contains(sizeName) Then
                                              cmbOutputFormat.Items.Remove(sizeName)
                                          End If
                                          ' Removing the name first means an overwritten size
                                          ' moves to the end of the list instead of appearing
                                          ' twice.
                                          cmbOutputFormat.Items.Add(sizeName)
                                          cmbOutputFormat.SelectedItem = sizeName
                                          MessageBox.Show("自定义尺寸已保存并添加到下拉列表中。")
                                          ' Closing here ends ShowDialog below, and control
                                          ' returns to ShowCustomSizeWindow.
                                          customSizeForm.Close()
                                      Else
                                          MessageBox.Show("请输入有效的尺寸和名称。")
                                      End If
                                  End Sub

        ' 添加控件到窗体
        customSizeForm.Controls.Add(lblWidth)
        customSizeForm.Controls.Add(txtWidth)
        customSizeForm.Controls.Add(lblHeight)
        customSizeForm.Controls.Add(txtHeight)
        customSizeForm.Controls.Add(lblName)
        customSizeForm.Controls.Add(txtName)
        customSizeForm.Controls.Add(btnSave)

        ' Modal, so the main form is blocked until Save closes the dialog or the user closes the
        ' window. Dispose then releases the controls created above.
        customSizeForm.ShowDialog()
        customSizeForm.Dispose()
    End Sub

    ''' <summary>
    ''' Runs on the worker task, so every change to a control goes through Me.Invoke. The page size
    ''' is decided separately for each image, so in original-size mode pages can differ from one
    ''' another.
    ''' </summary>
    Private Sub ConvertImagesToPdf(sourceFolderPath As String, outputFolderPath As String, includeSubfolders As Boolean, outputFormat As String)
        ' 获取图片文件列表
        Dim imgFiles As List(Of String) = GetImageFiles(sourceFolderPath, includeSubfolders)
        Dim imgCount As Integer = imgFiles.Count

        ' With no matching files, the method returns before the progress bar is touched and no PDF
        ' is written.
        If imgCount = 0 Then
            MessageBox.Show("未找到图片文件。")
            Return
        End If

        ' 在GUI线程中初始化进度条
        Me.Invoke(New Action(Sub()
                                 ProgressBar1.Maximum = imgCount
                                 ProgressBar1.Value = 0
                                 lblStatus1.Text = "正在转换..."
                             End Sub))

        ' 创建一个新的 PDF 文档
        Using doc As New PdfDocument()
            ' The value is points per centimetre (72 / 2.54). A4 is therefore
            ' 21 × 28.35 ≈ 595.3 by 29.7 × 28.35 ≈ 841.9 points, and stored millimetre sizes are
            ' multiplied by 0.1 first.
            Dim cmToPoints As Double = 28.346456692913385 ' 1 cm = 28.346456692913385 points

            ' 遍历所有图片文件
            For i As Integer = 0 To imgCount - 1
                Dim imageFile As String = imgFiles(i)
                Dim pageSize As SizeF

                ' Original size uses pixel counts as points: an 800 by 600 pixel image gives an
                ' 800 by 600 point page, whatever its resolution.
                If outputFormat = "原始尺寸" Then
                    ' 使用原始图片尺寸
                    Using img As Image = Image.FromFile(imageFile)
                        pageSize = New SizeF(img.Width, img.Height)
                    End Using
                ElseIf outputFormat = "默认A4" Then
                    ' 默认 A4 尺寸
                    pageSize = New SizeF(CSng(21 * cmToPoints), CSng(29.7 * cmToPoints))
                Else
                    ' 自定义尺寸
                    Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    ' The configuration is reopened for every image. A missing or malformed size
                    ' stops the run at the first image, and nothing is saved because doc.Save is
                    ' never reached.
                    Dim setting As KeyValueConfigurationElement = config.AppSettings.Settings($"CustomSize_{outputFormat}")
                    Dim value As String = If(setting Is Nothing, Nothing, setting.Value)

                    If value IsNot Nothing Then
                        ' Expects exactly one x separator. For 100x150 this gives 100 × 0.1 ×
                        ' 28.3465 ≈ 283.5 by 150 × 0.1 × 28.3465 ≈ 425.2 points.
                        Dim dimensions As String() = value.Split("x"c)
                        If dimensions.Length = 2 Then
                            Dim pageWidth As Single = CSng(Double.Parse(dimensions(0)) * 0.1 * cmToPoints) ' 转换为 PDF 点单位
                            Dim pageHeight As Single = CSng(Double.Parse(dimensions(1)) * 0.1 * cmToPoints) ' 转换为 PDF 点单位
                            pageSize = New SizeF(pageWidth, pageHeight)
                        Else
                            MessageBox.Show("配置文件中存储的自定义尺寸格式无效。")
                            Return
                        End If
                    Else
                        MessageBox.Show("未找到存储的自定义尺寸，请确保已保存自定义尺寸。")
                        Return
                    End If
                End If

                ' 添加图片到 PDF
                AddImageToPdf(doc, imageFile, pageSize)

                ' 更新进度条
                Me.Invoke(New Action(Sub()
                                         ' The percentage uses integer division: after 1 of 3
                                         ' images it shows 33%, and 100% only after the last
                                         ' image.
                                         ProgressBar1.Value += 1
                                         lblStatus1.Text = $"正在转换... {ProgressBar1.Value * 100 \ imgCount}%"
                                     End Sub))
            Next

            ' 保存 PDF 文档
            Dim outputPdfPath As String = Path.Combine(outputFolderPath, "图片合并结果.pdf")
            ' The file name is fixed, so every run writes to the same path in the chosen output
            ' folder.
            doc.Save(outputPdfPath)
        End Using

        ' 在GUI线程中更新状态标签
        Me.Invoke(New Action(Sub()
                                 lblStatus1.Text = "转换完成！"
                                 MessageBox.Show("图片已成功合并为PDF。")

                                 Dim result As DialogResult = MessageBox.Show("是否要打开保存PDF的文件夹？", "完成", MessageBoxButtons.YesNo)
                                 If result = DialogResult.Yes Then
                                     ' Opens Explorer at the output folder rather than opening the
                                     ' PDF itself.
                                     Process.Start("explorer.exe", outputFolderPath)
                                 End If
                             End Sub))
    End Sub

    ' 获取图片文件列表的函数
    Private Function GetImageFiles(folderPath As String, includeSubfolders As Boolean) As List(Of String)
        ' Only the top folder is scanned unless the subfolder box was checked.
        Dim searchMode As SearchOption = If(includeSubfolders, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)
        Dim allFiles As String() = Directory.GetFiles(folderPath, "*.*", searchMode)
        ' Filters by suffix without regard to case, keeping only .jpg, .tif, .png and .bmp. Names
        ' ending in .jpeg or .tiff do not match.
        Return allFiles.Where(Function(s) s.EndsWith(".jpg", StringComparison.OrdinalIgnoreCase) OrElse s.EndsWith(".tif", StringComparison.OrdinalIgnoreCase) OrElse s.EndsWith(".png", StringComparison.OrdinalIgnoreCase) OrElse s.EndsWith(".bmp", StringComparison.OrdinalIgnoreCase)).ToList()
    End Function

    ' 添加图片到 PDF 的函数
    Private Sub AddImageToPdf(document As PdfDocument, imageFile As String, pageSize As SizeF)
        Using img As XImage = XImage.FromFile(imageFile)
            Dim page As PdfPage = document.AddPage()
            ' The page size is set before the XGraphics is created, so drawing uses the final
            ' dimensions.
            page.Width = pageSize.Width
            page.Height = pageSize.Height
            Using gfx As XGraphics = XGraphics.FromPdfPage(page)
                ' Draws the image stretched from the top-left corner to fill the whole page. Its
                ' aspect ratio is kept only when the page has the image's proportions, as in
                ' original-size mode.
                gfx.DrawImage(img, 0, 0, pageSize.Width, pageSize.Height)
            End Using
        End Using
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim payUrl As String = "wxp://PAYMENT_CODE_PLACEHOLDER"
        ' Builds a QR code bitmap from the fixed payment string at error-correction level Q.
        ' GetGraphic(8) draws each module as 8 by 8 pixels.
        Dim generator As New QRCodeGenerator()
        Dim qrData As QRCodeData = generator.CreateQrCode(payUrl, QRCodeGenerator.ECCLevel.Q)
        Dim qr As New QRCode(qrData)
        Dim qrImage As Bitmap = qr.GetGraphic(8)

        Dim infoForm As New Form()
        infoForm.Text = "软件介绍及打赏"
        infoForm.StartPosition = FormStartPosition.CenterScreen
        infoForm.FormBorderStyle = FormBorderStyle.FixedDialog
        infoForm.MinimizeBox = False
        infoForm.MaximizeBox = False

        ' Two equal-width columns: the QR image on the left and the text on the right, with the
        ' link added at row 1 under the text.
        Dim table As New TableLayoutPanel()
        table.Dock = DockStyle.Fill
        table.ColumnCount = 2
        table.RowCount = 1
        table.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 48.0F))
        table.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 48.0F))
        table.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0F))

        Dim pic As New PictureBox()
        pic.Image = qrImage
        ' AutoSize makes the picture box match the bitmap's pixel size instead of scaling it.
        pic.SizeMode = PictureBoxSizeMode.AutoSize
        pic.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left

        Dim infoText As New TextBox()
        infoText.Multiline = True
        infoText.ReadOnly = True
        infoText.Text = "该软件是图片转PDF软件，版本V2.0，由公众号@样例频道 原创开发，用户可以免费使用。" & vbCrLf & vbCrLf &
            "小提示：路径支持拖拽加载！" & vbCrLf &
            "如选择默认A4和原始尺寸，则无需输入宽高。" & vbCrLf &
            "支持bmp、jpg、png、tif格式。" & vbCrLf & vbCrLf &
            "如果对你有用，你可以微信扫描左边的二维码进行打赏！" & vbCrLf & vbCrLf &
            "愿君长壮健， 共阅世情非" & vbCrLf &
            "时时是好时， 日日是好日" & vbCrLf & vbCrLf &
            "2024.08.28完成"
        infoText.Dock = DockStyle.Fill
        infoText.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        Dim link As New LinkLabel()
        link.Text = "点击这里访问公众号@样例频道"
        link.Dock = DockStyle.Bottom
        link.TextAlign = ContentAlignment.MiddleCenter
        link.LinkColor = Color.Blue
        link.ActiveLinkColor = Color.DarkBlue
        link.AutoSize = True
        link.Links.Add(0, link.Text.Length)
        ' Attaching the handler by AddressOf is needed because this link exists only inside the
        ' dialog created here.
        AddHandler link.LinkClicked, AddressOf LinkLabel_LinkClicked

        table.Controls.Add(pic, 0, 0)
        table.Controls.Add(infoText, 1, 0)
        table.Controls.Add(link, 1, 1)

        infoForm.Controls.Add(table)
        infoForm.ClientSize = New Size(800, 400)
        ' Modal, so the main window stays blocked until the information dialog is closed.
        infoForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Handles the link in the information dialog. It opens the address by passing it as an
    ''' argument to explorer.exe.
    ''' </summary>
    Private Sub LinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' 在默认浏览器中打开网页
        Process.Start("explorer.exe", "https://articles.example/intro")
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim url As String = "https://software.example/thread"

        ' 创建一个ProcessStartInfo对象，并设置UseShellExecute为True
        Dim psi As New ProcessStartInfo()
        psi.FileName = url
        ' With UseShellExecute set to True, the shell resolves the address to its default handler;
        ' without it, Process.Start would treat the address as the path of an executable.
        psi.UseShellExecute = True

        ' 使用默认的浏览器打开URL
        Process.Start(psi)
    End Sub
End Class
