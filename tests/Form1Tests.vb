<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test drives Form1 as the program shows it; DialogAnswers answers the message boxes and
' dialogs that it opens.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own random temp folder, so tests share no files; Dispose deletes
    ''' it recursively. The images folder is only created by MakeImages, so tests that skip
    ''' MakeImages point at a folder that does not exist.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly images As String = Path.Combine(folder, "图片")
    Private ReadOnly output As String = Directory.CreateDirectory(Path.Combine(folder, "输出")).FullName
    Private ReadOnly form As New Fast_IMG2PDF.Form1()
    ' The exe's config as the program opens it, restored after each test.
    Private Shared ReadOnly configFile As String = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).FilePath
    ''' <summary>
    ''' The config is read when the instance is built, before any SaveSize, so Dispose can put back
    ''' exactly what was there. The assembly turns off parallel tests because every test edits this
    ''' one config file and shares Application.OpenForms.
    ''' </summary>
    Private ReadOnly configText As String = File.ReadAllText(configFile)

    ''' <summary>
    ''' The form is disposed first so that it no longer holds state. Then the config is restored,
    ''' and RefreshSection makes ConfigurationManager.AppSettings read the restored file instead of
    ''' a cached copy.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        File.WriteAllText(configFile, configText)
        ConfigurationManager.RefreshSection("appSettings")
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub Start_SelectsA4AndListsSavedSizes()
        SaveSize("测试尺寸", "100x150")
        form.Show()
        Assert.Equal("默认A4", form.cmbOutputFormat.SelectedItem)
        Assert.Contains("测试尺寸", form.cmbOutputFormat.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub Convert_MergesTopFolderImagesOnA4()
        MakeImages()
        form.Show()
        form.txtFolderPath.Text = images
        form.txtFolderPathoutput.Text = output
        form.btnConvert.PerformClick()
        ' A second click while converting starts no second conversion.
        Assert.False(form.btnConvert.Enabled)
        Assert.Equal(2, Click(form.btnConvert, 2))
        ' Four pages, because only a, b, c and d sit directly in the images folder and the .txt
        ' file is skipped. 595.3 x 841.9 points is A4 (210 x 297 mm at 72/25.4 points per mm).
        AssertPages(Path.Combine(output, "图片合并结果.pdf"), 4, 595.3, 841.9)
    End Sub

    <Fact>
    Public Sub Convert_HonoursSizeSubfolderAndSameFolderOptions()
        MakeImages()
        SaveSize("测试尺寸", "100x150")
        form.Show()
        form.txtFolderPath.Text = images
        form.txtFolderPathoutput.Text = output
        form.chkIncludeSubfolders.Checked = True
        form.cmbOutputFormat.SelectedItem = "原始尺寸"
        Click(form.btnConvert, 2)
        ' With subfolders included, 子\e.png adds a fifth page. "原始尺寸" keeps each 40 x 30 pixel
        ' image at 40 x 30 points.
        AssertPages(Path.Combine(output, "图片合并结果.pdf"), 5, 40, 30)

        form.CheckBoxSameToINI.Checked = True
        form.txtFolderPathoutput.Text = ""
        form.cmbOutputFormat.SelectedItem = "测试尺寸"
        Click(form.btnConvert, 2)
        ' The output box is empty and CheckBoxSameToINI is checked, so the PDF lands in the images
        ' folder. The saved 100x150 gives 100 x 72 / 25.4 = 283.5 and 150 x 72 / 25.4 = 425.2
        ' points.
        AssertPages(Path.Combine(images, "图片合并结果.pdf"), 5, 283.5, 425.2)
    End Sub

    <Fact>
    Public Sub Convert_WritesNothingOnBadInput()
        MakeImages()
        SaveSize("坏格式", "100")
        Dim broken = Directory.CreateDirectory(Path.Combine(folder, "坏图")).FullName
        File.WriteAllText(Path.Combine(broken, "坏.jpg"), "不是图片")
        form.Show()
        ' The cases are a missing input folder, a missing output folder, an empty folder, a size
        ' name with no saved value, a value without an "x", and a .jpg that is not an image. Each
        ' case is expected to raise exactly one dialog.
        Dim cases = {({Path.Combine(folder, "无"), output}, "默认A4"),
                     ({images, Path.Combine(folder, "无")}, "默认A4"),
                     ({Directory.CreateDirectory(Path.Combine(folder, "空")).FullName, output}, "默认A4"),
                     ({images, output}, "无此尺寸"),
                     ({images, output}, "坏格式"),
                     ({broken, output}, "默认A4")}
        For Each item In cases
            form.txtFolderPath.Text = item.Item1(0)
            form.txtFolderPathoutput.Text = item.Item1(1)
            ' Setting SelectedItem to a value that is not in Items leaves the selection unchanged,
            ' so the name is added first.
            If Not form.cmbOutputFormat.Items.Contains(item.Item2) Then form.cmbOutputFormat.Items.Add(item.Item2)
            form.cmbOutputFormat.SelectedItem = item.Item2
            Assert.Equal(1, Click(form.btnConvert, 1))
        Next
        ' The search covers every subfolder, so a PDF written to any location by any case fails
        ' the test.
        Assert.Empty(Directory.GetFiles(folder, "*.pdf", SearchOption.AllDirectories))
    End Sub

    <Fact>
    Public Sub CustomSize_SavesAndSelectsValidInputOnly()
        form.Show()
        ' The first dialog that opens when "自定义" is selected gets the Fill answer. Every later
        ' dialog gets No.
        Using New DialogAnswers(Fill("100", "150", "测试尺寸"))
            form.cmbOutputFormat.SelectedItem = "自定义"
        End Using
        Assert.Equal("100x150", SavedSize("测试尺寸"))
        Assert.Equal("测试尺寸", form.cmbOutputFormat.SelectedItem)

        ' Non-numeric width, empty name, then an overwrite that is declined.
        Using New DialogAnswers(Fill("abc", "150", "坏尺寸"), DialogAnswers.No, Fill("100", "150", ""), DialogAnswers.No, Fill("200", "300", "测试尺寸"), DialogAnswers.No, DialogAnswers.No)
            form.cmbOutputFormat.SelectedItem = "自定义"
        End Using
        Assert.Null(SavedSize("坏尺寸"))
        Assert.Null(SavedSize(""))
        Assert.Equal("100x150", SavedSize("测试尺寸"))
    End Sub

    <Fact>
    Public Sub DragDrop_TakesFoldersOnly()
        Dim textFile = Path.Combine(folder, "a.txt")
        File.WriteAllText(textFile, "")
        form.Show()
        For Each box In {form.txtFolderPath, form.txtFolderPathoutput}
            ' The text file must be refused in both boxes. A folder must be accepted as Copy and
            ' written into the box.
            Assert.Equal(DragDropEffects.None, Drop(box, textFile))
            Assert.Equal(DragDropEffects.Copy, Drop(box, folder))
            Assert.Equal(folder, box.Text)
        Next
    End Sub

    <Fact>
    Public Sub Button1_OpensAboutDialogWithQrCode()
        Dim title As String = Nothing
        Dim qr As Image = Nothing
        form.Show()
        Using New DialogAnswers(Sub(dialog)
                                    title = dialog.Text
                                    ' The PictureBox must sit inside the dialog's first control,
                                    ' and there must be exactly one, or Single throws.
                                    qr = dialog.Controls(0).Controls.OfType(Of PictureBox)().Single().Image
                                    dialog.DialogResult = DialogResult.Cancel
                                End Sub)
            form.Button1.PerformClick()
        End Using
        Assert.Equal("软件介绍及打赏", title)
        Assert.NotNull(qr)
    End Sub

    Private Sub MakeImages()
        Dim formats As New Dictionary(Of String, ImageFormat) From {
            {".jpg", ImageFormat.Jpeg}, {".png", ImageFormat.Png}, {".bmp", ImageFormat.Bmp}, {".tif", ImageFormat.Tiff}}
        Directory.CreateDirectory(Path.Combine(images, "子"))
        ' e.png goes into the subfolder, so it only counts when subfolders are included.
        For Each name In {"a.jpg", "b.png", "c.bmp", "d.tif", Path.Combine("子", "e.png")}
            ' RGB pixels: PDFsharp cannot read palette PNGs under libgdiplus.
            Using bmp As New Bitmap(40, 30, PixelFormat.Format24bppRgb)
                bmp.Save(Path.Combine(images, name), formats(Path.GetExtension(name)))
            End Using
        Next
        ' A file that is not an image is present to show that the conversion filters it out.
        File.WriteAllText(Path.Combine(images, "说明.txt"), "不是图片")
    End Sub

    Private Sub SaveSize(name As String, value As String)
        Dim config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        config.AppSettings.Settings.Add("CustomSize_" & name, value)
        config.Save(ConfigurationSaveMode.Modified)
    End Sub

    Private Shared Function SavedSize(name As String) As String
        ' The config is reopened from disk on every call, so the test sees what the form saved. A
        ' missing key gives Nothing.
        Dim setting = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).AppSettings.Settings("CustomSize_" & name)
        Return If(setting Is Nothing, Nothing, setting.Value)
    End Function

    ' Clicks the button and lets the form run until the expected number of dialogs was answered
    ' with No and the button is enabled again (30 s at most); returns how many were.
    Private Shared Function Click(button As Button, dialogs As Integer) As Integer
        Using answers As New DialogAnswers()
            button.PerformClick()
            Dim limit = DateTime.Now.AddSeconds(30)
            ' The loop stops once enough dialogs are answered and the button is enabled again, or
            ' after 30 seconds. On a timeout it still returns the count, so the assert shows how
            ' many dialogs appeared.
            Do While (answers.Seen < dialogs OrElse Not button.Enabled) AndAlso DateTime.Now < limit
                ' DoEvents pumps this thread's messages, so the form's work and the answers queued
                ' with BeginInvoke can run.
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Return answers.Seen
        End Using
    End Function

    Private Shared Sub AssertPages(pdf As String, count As Integer, width As Double, height As Double)
        Using doc = PdfReader.Open(pdf, PdfDocumentOpenMode.Import)
            Assert.Equal(count, doc.PageCount)
            For Each page As PdfPage In doc.Pages
                ' The size is compared to one decimal place, so 283.46 matches 283.5.
                Assert.Equal(width, page.Width.Point, 1)
                Assert.Equal(height, page.Height.Point, 1)
            Next
        End Using
    End Sub

    ' Fills the custom size dialog's width, height and name, then clicks 保存.
    Private Shared Function Fill(width As String, height As String, name As String) As Action(Of Form)
        Return Sub(dialog)
                   ' The boxes are taken in the order of the Controls collection: width, height,
                   ' name. The dialog must have exactly one Button.
                   Dim boxes = dialog.Controls.OfType(Of TextBox)().ToArray()
                   boxes(0).Text = width
                   boxes(1).Text = height
                   boxes(2).Text = name
                   dialog.Controls.OfType(Of Button)().Single().PerformClick()
               End Sub
    End Function

    ' Raises DragEnter on the box and, where it allows Copy, DragDrop, as a file manager's drop does.
    Private Shared Function Drop(box As TextBox, path As String) As DragDropEffects
        ' The drop carries one path as FileDrop and starts with the Move effect. It therefore only
        ' reads as accepted if the form's handler sets Copy.
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, {path}), 0, 0, 0, DragDropEffects.All, DragDropEffects.Move)
        ' OnDragEnter is protected, so reflection calls it. Calling it raises the box's DragEnter
        ' event just as a real drag does.
        GetType(Control).GetMethod("OnDragEnter", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {e})
        If e.Effect = DragDropEffects.Copy Then
            GetType(Control).GetMethod("OnDragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {e})
        End If
        Return e.Effect
    End Function
End Class

' Answers each dialog that opens beside Form1 while it lives, on the dialog's own thread: with the
' next of the given answers, or with No once they are used up. A dialog that stays open after its
' answer is answered again.
Friend Class DialogAnswers
    Implements IDisposable

    ''' <summary>
    ''' Setting DialogResult on a modal dialog closes it.
    ''' </summary>
    Public Shared ReadOnly No As Action(Of Form) = Sub(dialog) dialog.DialogResult = DialogResult.No
    Private ReadOnly answers As Queue(Of Action(Of Form))
    ''' <summary>
    ''' Dialogs already answered are skipped by later polls, so no dialog is answered twice at once.
    ''' </summary>
    Private ReadOnly answered As New HashSet(Of Form)
    Private ReadOnly poller As Threading.Timer
    ''' <summary>
    ''' Seen is written on timer threads and read by Click on the test thread.
    ''' </summary>
    Public Seen As Integer

    Public Sub New(ParamArray answers As Action(Of Form)())
        Me.answers = New Queue(Of Action(Of Form))(answers)
        ' The timer first fires after 100 ms and then every 100 ms, on a thread-pool thread.
        poller = New Threading.Timer(AddressOf Poll, Nothing, 100, 100)
    End Sub

    Private Sub Poll(state As Object)
        ' Timer callbacks can overlap, and the queued answer removes entries from the set, so the
        ' lock guards the set, the queue and Seen.
        SyncLock answered
            Try
                For Each dialog In Application.OpenForms.Cast(Of Form)().ToArray()
                    ' A dialog is skipped if it is the main form, already holds an answer, or is
                    ' not yet visible.
                    If TypeOf dialog Is Fast_IMG2PDF.Form1 OrElse answered.Contains(dialog) OrElse Not dialog.Visible Then Continue For
                    Dim answer = If(answers.Count > 0, answers.Dequeue(), No)
                    answered.Add(dialog)
                    Seen += 1
                    ' The answer runs on the dialog's own thread. If the dialog still has
                    ' DialogResult None afterwards, it stayed open. It is then dropped from the
                    ' set, so the next poll answers it again and Seen counts it again.
                    dialog.BeginInvoke(Sub()
                                           answer(dialog)
                                           SyncLock answered
                                               If dialog.DialogResult = DialogResult.None Then answered.Remove(dialog)
                                           End SyncLock
                                       End Sub)
                Next
            Catch ex As InvalidOperationException
                ' The list of open forms changed while it was read; the next poll reads it again.
            End Try
        End SyncLock
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Once disposed, the object stops polling, so a dialog that opens later gets no answer.
        poller.Dispose()
    End Sub
End Class
