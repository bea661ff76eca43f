' Merges many image files into one grid picture and saves it as PicAll next to the executable. The
' file list comes from a recursive folder scan or single additions, and the settings are checked
' before a worker thread starts. The thread runs two passes over the list. CalculateSize measures
' every picture and creates the canvas. CreateImage then calls itself once per file and draws each
' picture into it. Both passes share the Pic* counters with LoadInput and ShowProgress, which run
' on the UI thread through Invoke and load or report the entry at PicIndex.
Imports System.Drawing.Imaging.ImageFormat
Imports System.Drawing
Imports System.Threading.Thread
Imports System.Threading
Imports System.Windows.Forms

Public Class Form1
    ''' <summary>
    ''' Worker thread that runs MakeStart, so the form stays responsive while merging.
    ''' </summary>
    Dim t As Thread
    ''' <summary>
    ''' Layout cursor shared by both passes: PicWidth/PicHeight are the next draw position, PicNum
    ''' counts pictures in the current row, PicMaxHeight is the tallest in that row, and PicIndex
    ''' selects the list entry LoadInput loads.
    ''' </summary>
    Dim PicHeight, PicWidth, PicIndex, PicNum, PicMaxHeight, PicMaxWidth As Integer
    ''' <summary>
    ''' Output canvas, created by CalculateSize and drawn into by CreateImage.
    ''' </summary>
    Dim img As Image
    Dim g As Graphics
    ''' <summary>
    ''' Extra pixels added below the grid; pictures never cover them, so the strip stays black in
    ''' the 24-bit canvas.
    ''' </summary>
    Dim addsize As Integer
    Dim type As Integer
    ''' <summary>
    ''' Set by LoadInput when a file cannot be opened; MakeStart reports failure if it is set.
    ''' </summary>
    Dim LoadFailed As Boolean

    Private Sub B_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Browse.Click
        On Error Resume Next
        FBD1.ShowDialog()
        ' An empty path ends the handler with the list left empty.
        T_FilePath.Text = FBD1.SelectedPath
        LB_FilePath.Items.Clear()
        If T_FilePath.Text = "" Then
            Exit Sub
        End If
        GetFiles(T_FilePath.Text)
    End Sub

    ''' <summary>
    ''' Walks depth-first: the matching files of a folder are listed before those of its subfolders,
    ''' each reached by a recursive call.
    ''' </summary>
    Private Sub GetFiles(ByRef Path As String)
        On Error Resume Next
        Dim tmp() As String
        Dim fs As Scripting.FileSystemObject
        fs = New Scripting.FileSystemObject
        Dim f As Scripting.Folder
        f = fs.GetFolder(Path)
        Dim FileItem As Scripting.File
        Dim SubFolder As Scripting.Folder
        For Each FileItem In f.Files
            FileItem.Name = LCase(FileItem.Name)
            tmp = Split(FileItem.Name, ".")
            ' Only the text after the last dot counts, lower-cased: "a.b.JPG" gives "jpg" and
            ' matches the jpg filter, but "jpeg" does not match ".jpg" files.
            If LCase(tmp(UBound(tmp))) = C_ReadType.Text Then
                LB_FilePath.Items.Add(FileItem.Path)
            End If
        Next
        For Each SubFolder In f.SubFolders
            GetFiles(SubFolder.Path)
        Next
    End Sub

    Private Sub B_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Exit.Click
        End
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadSetting()
    End Sub

    Private Sub LoadSetting()
        On Error Resume Next
        ' Any type other than 1 reserves a 20-pixel bottom strip for the watermark and adds a
        ' suffix to the title.
        If type = 1 Then
            addsize = 0
        Else
            addsize = 20
            Me.Text = Me.Text & " - 水印版"
        End If

        C_ReadType.Items.Clear()
        C_ReadType.Items.Add("bmp")
        C_ReadType.Items.Add("jpg")
        C_ReadType.Items.Add("jpeg")
        C_ReadType.Items.Add("png")
        C_ReadType.Items.Add("gif")
        C_ReadType.Items.Add("tiff")
        C_ReadType.Text = "jpg"

        T_FilePath.Text = ""
        LB_FilePath.Items.Clear()

        ' Defaults: 4 pictures per row, 10 pixels between pictures, 100 percent zoom.
        T_Ver.Text = "4"
        T_Space.Text = "10"
        T_Zoom.Text = "100"

        C_SaveType.Items.Clear()
        C_SaveType.Items.Add("bmp")
        C_SaveType.Items.Add("jpg")
        C_SaveType.Items.Add("jpeg")
        C_SaveType.Items.Add("png")
        C_SaveType.Items.Add("gif")
        C_SaveType.Items.Add("tiff")
        C_SaveType.Text = "jpg"

        T_Word.Text = "批量图片合并器 完美版 By QQ:100000000"
        T_Word.Font = T_Ver.Font
        T_Word.ForeColor = T_Ver.ForeColor
    End Sub

    Private Sub B_Clean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Clean.Click
        LoadSetting()
    End Sub

    Private Sub B_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_About.Click
        MsgBox("******************************************************************************************" & vbCrLf & _
               "                                 批量图片合并器 完美版" & vbCrLf & _
               "******************************************************************************************" & vbCrLf & _
               "【软件名称】批量图片合并器 完美版" & vbCrLf & _
               "【软件版本】v0.1.2" & vbCrLf & _
               "【软件类型】免费使用" & vbCrLf & _
               "【软件作者】QQ: 100000000    Mail: author@mail.example" & vbCrLf & _
               "【软件说明】" & vbCrLf & _
               "            1、先选择【文件后缀过滤】" & vbCrLf & _
               "            2、点【浏览】按钮选择需要合并的图片所在的文件夹" & vbCrLf & _
               "            3、设置好【合并设置】中参数后，点击【开始】按钮" & vbCrLf & _
               "            4、合并完毕的图片保存在本软件所在的目录中，文件名为【PicAll】" & vbCrLf & _
               "【软件更新】" & vbCrLf & _
               "            v0.0.1 软件初步制作完毕" & vbCrLf & _
               "            v0.0.2 加入为图片设置水印的功能" & vbCrLf & _
               "            v0.0.3 加入线程技术，防止程序运行时出现未响应" & vbCrLf & _
               "            v0.0.4 加入可以设置图片间隔的功能" & vbCrLf & _
               "            v0.0.5 修正了直接点击开始按钮造成的软件无法继续使用的错误" & vbCrLf & _
               "            v0.1.0 重新编写计算方法，实现了完美合并" & vbCrLf & _
               "                   修改了软件的部分功能与布局" & vbCrLf & _
               "            v0.1.1 修正了一列情况下，图片右侧出现黑边的问题" & vbCrLf & _
               "            v0.1.2 加入图片和单独添加、删除的功能" & vbCrLf & _
               "                   修正了图片间隔不能为0的问题" & vbCrLf & _
               "【软件须知】" & vbCrLf & _
               "            1、如没有什么重大问题，本软件不在更新，作者认为功能有这些就足够了" & vbCrLf & _
               "            2、本软件会在合并后图片的右下角黑色部分留下水印，本作者不提供无此水印的版本", MsgBoxStyle.OkOnly, "关于")
    End Sub

    ''' <summary>
    ''' Returns 1 after showing a message for the first missing or invalid setting, otherwise 0. Val
    ''' turns non-numeric text into 0, so it fails the column and zoom checks; a spacing of 0
    ''' passes.
    ''' </summary>
    Private Function CheckSetting()
        On Error Resume Next
        If C_ReadType.Text = "" Then
            MsgBox("请选择【文件后缀过滤】", MsgBoxStyle.OkOnly, "提示")
            Return 1
        End If
        If T_FilePath.Text = "" Then
            MsgBox("请点【浏览】选择图片所在文件夹", MsgBoxStyle.OkOnly, "提示")
            Return 1
        End If
        If LB_FilePath.Items.Count <= 0 Then
            MsgBox("文件列表为空，请重新选择【文件后缀过滤】或【图片文件夹】", MsgBoxStyle.OkOnly, "提示")
            Return 1
        End If
        If Val(T_Ver.Text) < 1 Then
            MsgBox("请填写【图片列数】", MsgBoxStyle.OkOnly, "提示")
            Return 1
        End If
        If Val(T_Space.Text) < 0 Then
            MsgBox("请填写【图片间隔】", MsgBoxStyle.OkOnly, "提示")
            Return 1
        End If
        If Val(T_Zoom.Text) < 1 Then
            MsgBox("请填写【缩放比例】", MsgBoxStyle.OkOnly, "提示")
            Return 1
        End If
        If C_SaveType.Text = "" Then
            MsgBox("请选择【保存类型】", MsgBoxStyle.OkOnly, "提示")
            Return 1
        End If
        Return 0
    End Function

    Private Sub B_Make_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Make.Click
        If CheckSetting() <> 0 Then
            Exit Sub
        End If
        t = New Thread(AddressOf MakeStart)
        ' The inputs are disabled before the thread starts, and MakeStart enables them again when
        ' it finishes.
        GroupBox1.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        t.Start()
    End Sub

    ''' <summary>
    ''' Worker-thread body: measure and create the canvas, draw every picture, save, report, then
    ''' restore the form.
    ''' </summary>
    Private Sub MakeStart()
        On Error Resume Next
        LoadFailed = False
        CalculateSize()
        ' CalculateSize leaves the counters at their end-of-list values, so the drawing pass
        ' starts again from picture 0 at (0, 0).
        PicIndex = 0 : PicNum = 0 : PicHeight = 0 : PicWidth = 0 : PicMaxWidth = 0 : PicMaxHeight = 0
        Me.Invoke(New MethodInvoker(AddressOf LoadInput))
        CreateImage(PB_Input.Image, PicWidth, PicHeight)
        Me.Invoke(New MethodInvoker(AddressOf ShowOutput))
        ' Both jpg and jpeg write PicAll.jpg; each save goes to the executable's folder and
        ' replaces an earlier file of the same name.
        Select Case C_SaveType.Text
            Case "bmp"
                PB_Output.Image.Save(IO.Path.Combine(My.Application.Info.DirectoryPath, "PicAll.bmp"), Bmp)
            Case "jpeg"
                PB_Output.Image.Save(IO.Path.Combine(My.Application.Info.DirectoryPath, "PicAll.jpg"), Jpeg)
            Case "jpg"
                PB_Output.Image.Save(IO.Path.Combine(My.Application.Info.DirectoryPath, "PicAll.jpg"), Jpeg)
            Case "png"
                PB_Output.Image.Save(IO.Path.Combine(My.Application.Info.DirectoryPath, "PicAll.png"), Png)
            Case "gif"
                PB_Output.Image.Save(IO.Path.Combine(My.Application.Info.DirectoryPath, "PicAll.gif"), Gif)
            Case "tiff"
                PB_Output.Image.Save(IO.Path.Combine(My.Application.Info.DirectoryPath, "PicAll.tiff"), Tiff)
        End Select
        ' Failure is reported if Err holds an error or any file failed to load.
        If Err.Number <> 0 Or LoadFailed Then
            Me.Invoke(Sub() MsgBox("图片合并失败!!", MsgBoxStyle.OkOnly, "提示"))
        Else
            Me.Invoke(Sub() MsgBox("图片合并完毕!!", MsgBoxStyle.OkOnly, "提示"))
        End If
        Me.Invoke(Sub()
                      GroupBox1.Enabled = True
                      GroupBox3.Enabled = True
                      GroupBox4.Enabled = True
                      PB1.Value = 0
                      PB2.Value = 0
                  End Sub)
        t.Abort()
    End Sub

    ''' <summary>
    ''' Draws the current PB_Input picture at (x, y), scaled by the zoom, with the caption text at
    ''' its top-left corner. It then loads the next entry and calls itself, so the recursion depth
    ''' equals the number of files.
    ''' </summary>
    Private Function CreateImage(ByVal ima As Image, ByVal x As Integer, ByVal y As Integer) As Image
        On Error Resume Next
        Dim h, w As Integer
        ' The zoom is a percentage: a 201-pixel width at 50 gives 100.5, rounded to an Integer.
        w = ima.Size.Width * Val(T_Zoom.Text) / 100
        h = ima.Size.Height * Val(T_Zoom.Text) / 100
        ' Each call replaces the shared Graphics, disposing the previous one first.
        If g IsNot Nothing Then g.Dispose()
        g = Graphics.FromImage(img)
        g.DrawImage(ima, x, y, w, h)
        Dim brush As New SolidBrush(T_Word.ForeColor)
        g.DrawString(T_Word.Text, T_Word.Font, brush, x, y)
        brush.Dispose()
        If PicIndex < LB_FilePath.Items.Count - 1 Then
            PicIndex = PicIndex + 1 : PicNum = PicNum + 1
            ' The next x is this picture's scaled width plus the scaled spacing: width 200,
            ' spacing 10, zoom 50 moves right by 100 + 5.
            PicWidth = PicWidth + (w + Val(T_Space.Text) * Val(T_Zoom.Text) / 100)
            If h >= PicMaxHeight Then : PicMaxHeight = h : End If
            Me.Invoke(New MethodInvoker(AddressOf LoadInput))
            ' After T_Ver pictures a row is full: go back to the left edge and move down by the
            ' row's tallest picture plus the spacing, both at the zoom.
            If PicNum >= Val(T_Ver.Text) Then
                PicNum = 0 : PicWidth = 0 : PicHeight = PicHeight + (PicMaxHeight + Val(T_Space.Text) * Val(T_Zoom.Text) / 100) : PicMaxHeight = 0
            End If
            ' Progress bar 2 tracks the drawing pass.
            Me.Invoke(New Action(Of ProgressBar)(AddressOf ShowProgress), PB2)
            CreateImage(PB_Input.Image, PicWidth, PicHeight)
            Me.Invoke(New MethodInvoker(AddressOf ShowOutput))
        End If
        ' Runs as each call returns, writing the watermark text 230 pixels left of and 15 pixels
        ' above the canvas's bottom-right corner.
        If type <> 1 Then
            g.DrawString("批量图片合并器 完美版 By QQ:100000000", T_Ver.Font, Brushes.White, img.Width - 230, img.Height - 15)
        End If
        Return img
    End Function

    ''' <summary>
    ''' First pass: measures unzoomed row widths and heights, then creates the canvas at the zoomed
    ''' size plus addsize.
    ''' </summary>
    Private Sub CalculateSize()
        On Error Resume Next : PicNum = 0 : PicHeight = 0 : PicWidth = 0 : PicMaxWidth = 0 : PicMaxHeight = 0
        ' The loop uses the PicIndex field so LoadInput and ShowProgress see the current entry.
        For PicIndex = 0 To LB_FilePath.Items.Count - 1
            PicNum = PicNum + 1
            Me.Invoke(New MethodInvoker(AddressOf LoadInput))
            ' Each picture adds its width plus one spacing, trailing spacing included; PicMaxWidth
            ' keeps the widest row.
            PicWidth = PicWidth + (PB_Input.Image.Width + Val(T_Space.Text))
            If PicMaxHeight < PB_Input.Image.Height Then : PicMaxHeight = PB_Input.Image.Height : End If
            If PicMaxWidth < PicWidth Then : PicMaxWidth = PicWidth : End If
            ' A full row adds its tallest picture plus spacing to the height. Example: 4 columns
            ' of 100x80 pictures with spacing 10 gives a row width of 440 and a row height of 90.
            If PicNum >= Val(T_Ver.Text) Then
                PicHeight = PicHeight + (PicMaxHeight + Val(T_Space.Text)) : PicNum = 0 : PicWidth = 0 : PicMaxHeight = 0
            End If
            Me.Invoke(New Action(Of ProgressBar)(AddressOf ShowProgress), PB1)
        Next
        ' Adds the last partial row: 5 such pictures give 90 + 90 = 180. If the last row was full,
        ' PicNum is 0 and only one spacing strip is added.
        If PicNum < Val(T_Ver.Text) Then
            PicHeight = PicHeight + (PicMaxHeight + Val(T_Space.Text))
        End If
        ' Example: 440x180 at zoom 50 with addsize 20 gives a 220x110 canvas.
        img = New Bitmap(PicMaxWidth * Val(T_Zoom.Text) / 100, PicHeight * Val(T_Zoom.Text) / 100 + addsize, Imaging.PixelFormat.Format24bppRgb)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread: shows list entry PicIndex in PB_Input and disposes the picture it
    ''' replaces. A file that cannot be loaded leaves PB_Input empty and sets LoadFailed.
    ''' </summary>
    Private Sub LoadInput()
        On Error Resume Next
        Dim old As Image = PB_Input.Image
        ' The box is cleared before disposing, so it never holds a disposed image.
        PB_Input.Image = Nothing
        If old IsNot Nothing Then old.Dispose()
        PB_Input.Image = Bitmap.FromFile(LB_FilePath.Items.Item(PicIndex))
        If Err.Number <> 0 Then LoadFailed = True
    End Sub

    ''' <summary>
    ''' Runs on the UI thread: Bar shows how far PicIndex is through the list.
    ''' </summary>
    Private Sub ShowProgress(ByVal Bar As ProgressBar)
        ' Percent of the list reached: index 2 of 5 entries gives 2 / 4 * 100 = 50.
        Bar.Value = PicIndex / (LB_FilePath.Items.Count - 1) * 100
    End Sub

    ''' <summary>
    ''' Runs on the UI thread: PB_Output shows the canvas in img.
    ''' </summary>
    Private Sub ShowOutput()
        ' The same canvas object is assigned each time, so the box shows the drawing as it grows.
        PB_Output.Image = img
    End Sub

    Private Sub B_Word_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Word_Font.Click
        On Error Resume Next
        FD1.ShowDialog()
        T_Word.Font = FD1.Font
    End Sub

    Private Sub B_Word_Color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Word_Color.Click
        On Error Resume Next
        CD1.ShowDialog()
        T_Word.ForeColor = CD1.Color
    End Sub

    Private Sub B_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Delete.Click
        ' Walks backwards so that removing an entry does not shift the indices still to be
        ' checked.
        For i = LB_FilePath.Items.Count - 1 To 0 Step -1
            If LB_FilePath.GetSelected(i) = True Then
                LB_FilePath.Items.RemoveAt(i)
            End If
        Next
    End Sub

    Private Sub B_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Clear.Click
        LB_FilePath.Items.Clear()
    End Sub

    Private Sub B_Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Insert.Click
        ' The dialog shows only files with the current read extension.
        OFD1.Filter = "图片文件 (*." & C_ReadType.Text & ")|*." & C_ReadType.Text
        OFD1.RestoreDirectory = True
        If OFD1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The chosen file is appended, so it is merged last, and it is added even if it is
            ' already listed.
            LB_FilePath.Items.Add(OFD1.FileName)
        End If
    End Sub

End Class
