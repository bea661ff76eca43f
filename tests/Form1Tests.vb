Imports System.Drawing
Imports System.Windows.Forms
Imports Xunit
Imports 批量图片合并器

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 through its buttons as a user would, then checks its controls, its file list and
''' the merged picture it writes. xUnit builds a new instance for each test, so each test gets its
''' own shown Form1 and its own empty temporary folder, made in the constructor and removed with
''' everything in it by Dispose. Picture fills that folder with solid-colour PNGs. Before any click
''' that opens a window, a new Dialog is made so its timer can answer that window. Merge also pumps
''' messages until the form's groups are enabled again.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly Main As New Form1
    ''' <summary>
    ''' A random name under the temp path keeps each test's pictures apart from the others'.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Public Sub New()
        Main.Show()
        IO.Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Main.Dispose()
        ' The recursive delete is needed because tests write into subfolders such as "sub".
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>Where part.exe lies: the folder that the program's My.Application.Info.DirectoryPath names.</summary>
    Private ReadOnly ProgramFolder As String = IO.Path.GetDirectoryName(GetType(Form1).Assembly.Location)

    ''' <summary>
    ''' Name may hold a subfolder, as in "sub/D.Jpg", so the parent folder is made first; the full
    ''' path returned is what tests put into LB_FilePath.
    ''' </summary>
    Private Function Picture(ByVal Name As String, ByVal Width As Integer, ByVal Height As Integer, ByVal Fill As Color) As String
        Dim FilePath = IO.Path.Combine(Folder, Name)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilePath))
        Using Pic As New Bitmap(Width, Height), g = Graphics.FromImage(Pic)
            g.Clear(Fill)
            Pic.Save(FilePath, Imaging.ImageFormat.Png)
        End Using
        Return FilePath
    End Function

    ''' <summary>
    ''' The startup and reset tests both call this, so both check one set of default values.
    ''' </summary>
    Private Sub AssertDefaults()
        Assert.Equal({"bmp", "jpg", "jpeg", "png", "gif", "tiff"}, Main.C_ReadType.Items.Cast(Of String)())
        Assert.Equal("jpg", Main.C_ReadType.Text)
        Assert.Equal("", Main.T_FilePath.Text)
        Assert.Empty(Main.LB_FilePath.Items)
        Assert.Equal({"4", "10", "100", "jpg"}, {Main.T_Ver.Text, Main.T_Space.Text, Main.T_Zoom.Text, Main.C_SaveType.Text})
        Assert.Equal("批量图片合并器 完美版 By QQ:100000000", Main.T_Word.Text)
        Assert.Equal(Main.T_Ver.Font, Main.T_Word.Font)
        Assert.Equal(Main.T_Ver.ForeColor, Main.T_Word.ForeColor)
    End Sub

    <Fact>
    Public Sub Start_OpensWithIconDefaultsAndWatermarkTitle()
        Assert.NotNull(Main.Icon)
        AssertDefaults()
        Assert.EndsWith(" - 水印版", Main.Text)
    End Sub

    <Fact>
    Public Sub Browse_ListsChosenTypeFromSubfoldersAndLowerCasesNames()
        ' The mix of upper and lower case, one png and one file in a subfolder shows the filter
        ' keeps only jpg files, subfolders included, with names lower-cased.
        For Each Name In {"A.JPG", "b.jpg", "c.png", "sub/D.Jpg"}
            Picture(Name, 4, 4, Color.Red)
        Next
        Main.FBD1.SelectedPath = Folder
        ' The click runs the folder dialog modally, and the Dialog's timer ticks inside that modal
        ' loop to press the dialog's default button.
        Dim Answer As New Dialog
        Main.B_Browse.PerformClick()
        Assert.Equal(Folder, Main.T_FilePath.Text)
        Assert.Equal({"a.jpg", "b.jpg", "sub/d.jpg"}.Select(Function(n) IO.Path.Combine(Folder, n)), Main.LB_FilePath.Items.Cast(Of String)())
        ' The files themselves are expected to be renamed to lower case on disk, while c.png stays
        ' as it was.
        Assert.Equal({"a.jpg", "b.jpg", "c.png", "sub/d.jpg"}.Select(Function(n) IO.Path.Combine(Folder, n)),
                     IO.Directory.GetFiles(Folder, "*", IO.SearchOption.AllDirectories).OrderBy(Function(p) p, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub Insert_AddsPickedFileInSortedPlaceFilteredByReadType()
        ' These two entries need not exist; the picked m.png must land between them in sorted
        ' order.
        Main.LB_FilePath.Items.AddRange({"/a.png", "/z.png"})
        Main.C_ReadType.Text = "png"
        Main.OFD1.FileName = Picture("m.png", 4, 4, Color.Red)
        Dim Answer As New Dialog
        Main.B_Insert.PerformClick()
        Assert.Equal("图片文件 (*.png)|*.png", Main.OFD1.Filter)
        Assert.Equal({"/a.png", Main.OFD1.FileName, "/z.png"}, Main.LB_FilePath.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub DeleteAndClear_RemoveSelectedEntriesThenAll()
        Main.LB_FilePath.Items.AddRange({"a", "b", "c", "d"})
        Main.LB_FilePath.SetSelected(1, True)
        Main.LB_FilePath.SetSelected(3, True)
        Main.B_Delete.PerformClick()
        Assert.Equal({"a", "c"}, Main.LB_FilePath.Items.Cast(Of String)())
        Main.B_Clear.PerformClick()
        Assert.Empty(Main.LB_FilePath.Items)
    End Sub

    <Fact>
    Public Sub CaptionFontAndColour_TakeWhatTheDialogsHold()
        ' Because the Dialog accepts the font dialog, the preset font is what comes back.
        Main.FD1.Font = New Font(FontFamily.GenericSerif, 20)
        Dim Answer As New Dialog
        Main.B_Word_Font.PerformClick()
        Assert.Equal(20, Main.T_Word.Font.Size)
        Main.CD1.Color = Color.Red
        Answer = New Dialog
        Main.B_Word_Color.PerformClick()
        ' ARGB values are compared because a Color's equality also weighs whether it is a named
        ' colour.
        Assert.Equal(Color.Red.ToArgb(), Main.T_Word.ForeColor.ToArgb())
    End Sub

    ''' <summary>Clicks 开始 with the cross-thread check on, and waits until the groups are enabled again.</summary>
    Private Function Merge() As Dialog
        ' With this set, any touch of a control from a worker thread throws, so the merge must
        ' update controls on the UI thread.
        Control.CheckForIllegalCrossThreadCalls = True
        Dim Answer As New Dialog
        Main.B_Make.PerformClick()
        Dim Started = Now
        ' AndAlso binds tighter than OrElse, so the loop ends once all three groups are enabled or
        ' after 30 seconds.
        Do Until Main.GroupBox1.Enabled AndAlso Main.GroupBox3.Enabled AndAlso Main.GroupBox4.Enabled OrElse (Now - Started).TotalSeconds > 30
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return Answer
    End Function

    <Fact>
    Public Sub Merge_DrawsGridWithCaptionsAndFooterAndSavesInProgramFolder()
        Dim Saved = IO.Path.Combine(ProgramFolder, "PicAll.png")
        ' The old output is deleted so that a file found later must come from this run; deleting a
        ' missing file does not throw.
        IO.File.Delete(Saved)
        Main.T_FilePath.Text = Folder
        Main.LB_FilePath.Items.AddRange({Picture("a.png", 200, 100, Color.Red), Picture("b.png", 100, 60, Color.Lime), Picture("c.png", 120, 80, Color.Blue)})
        Main.T_Ver.Text = "2" : Main.T_Zoom.Text = "50" : Main.C_SaveType.Text = "png"
        Dim Earlier As New Bitmap(1, 1)
        Main.PB_Input.Image = Earlier
        Assert.Contains("图片合并完毕!!", Merge().Text)
        Assert.Throws(Of ArgumentException)(Function() Earlier.Width)
        ' Reading the bytes into a MemoryStream first avoids holding the saved file open.
        Using Merged As New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(Saved)))
            Assert.Equal(Imaging.ImageFormat.Png, Merged.RawFormat)
            ' Rows (210+110) and (130) wide, (100+10) and (80+10) high at 100%, halved, plus the 20 px footer strip.
            Assert.Equal(New Size(160, 120), Merged.Size)
            ' Tiles lie 5 px apart, the spacing halved too.
            Assert.Equal(Color.Red.ToArgb(), Merged.GetPixel(95, 45).ToArgb())
            ' Each point lies inside one tile: x 107 falls past red's 100 halved pixels plus the 5
            ' px gap, and y 57 falls past red's 50 rows plus the gap.
            Assert.Equal(Color.Lime.ToArgb(), Merged.GetPixel(107, 25).ToArgb())
            Assert.Equal(Color.Blue.ToArgb(), Merged.GetPixel(55, 57).ToArgb())
            ' Some pixel near the red tile's top-left corner must differ from red, which shows a
            ' caption was drawn there.
            Dim Caption = From x In Enumerable.Range(2, 60), y In Enumerable.Range(2, 12) Where Merged.GetPixel(x, y).ToArgb() <> Color.Red.ToArgb()
            Assert.NotEmpty(Caption)
            ' The 20 rows from y 100 onward must hold at least one bright pixel.
            Dim Footer = From x In Enumerable.Range(0, 160), y In Enumerable.Range(100, 20) Where Merged.GetPixel(x, y).GetBrightness() > 0.5
            Assert.NotEmpty(Footer)
        End Using
    End Sub

    <Fact>
    Public Sub Merge_WithUnreadablePicture_ShowsFailure()
        Main.T_FilePath.Text = Folder
        Main.LB_FilePath.Items.AddRange({Picture("a.png", 20, 10, Color.Red), IO.Path.Combine(Folder, "b.png")})
        ' Writing plain text over the second file makes loading it fail.
        IO.File.WriteAllText(Main.LB_FilePath.Items(1), "not a picture")
        Assert.Contains("图片合并失败!!", Merge().Text)
    End Sub

    <Fact>
    Public Sub Merge_WithEmptyList_ShowsItsMessageAndWritesNothing()
        ' jpg is the default save type, so this is the file an empty-list merge must not write.
        Dim Saved = IO.Path.Combine(ProgramFolder, "PicAll.jpg")
        IO.File.Delete(Saved)
        Main.T_FilePath.Text = Folder
        Assert.Contains("文件列表为空", Merge().Text)
        Assert.True(Main.GroupBox1.Enabled)
        Assert.False(IO.File.Exists(Saved))
    End Sub

    <Fact>
    Public Sub Reset_PutsEveryFieldBackAndEmptiesList()
        ' Every field is moved off its default before the reset.
        Main.C_ReadType.Text = "png" : Main.T_FilePath.Text = Folder : Main.LB_FilePath.Items.Add("a")
        Main.T_Ver.Text = "2" : Main.T_Space.Text = "0" : Main.T_Zoom.Text = "50" : Main.C_SaveType.Text = "bmp"
        Main.T_Word.Text = "x" : Main.T_Word.Font = New Font(FontFamily.GenericSerif, 20) : Main.T_Word.ForeColor = Color.Red
        Main.B_Clean.PerformClick()
        AssertDefaults()
    End Sub

    <Fact>
    Public Sub About_ShowsVersionAndInstructions()
        ' The Dialog reads the message box's caption, and its message through reflection, before
        ' it closes the box.
        Dim Answer As New Dialog
        Main.B_About.PerformClick()
        Assert.StartsWith("关于", Answer.Text)
        Assert.Contains("【软件版本】v0.1.2", Answer.Text)
        Assert.Contains("【软件说明】", Answer.Text)
    End Sub
End Class
