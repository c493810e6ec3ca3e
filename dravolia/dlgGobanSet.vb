' Lets the user edit how the board looks (background colour or image, active and inactive colours,
' six label colours and the black and white stone images) and shows the result at once on a sample
' board. The form's labels, checkboxes and picture boxes hold the pending values. ShowSetting
' fills them from My.Settings or from the Constant defaults, and each edit handler changes one
' control and then calls Preview, which sends every control value to the Design setters and
' redraws the board. SaveSetting writes the controls back to My.Settings, and the Save button then
' calls Util.LoadGobanSetting. Clicking the board places letters that cycle from A to Z, so the
' label colours can be seen.
Imports GobanCtrl
Imports GobanCtrl.Goban
Imports GobanCtrl.ClickArg
Imports System.IO
Imports dravolia.common.Constant

Public Class dlgGobanSet

    ''' <summary>
    ''' Backing field for KifuFile. It is set to an empty string in the constructor so that
    ''' Timer1_Tick can test Length without hitting Nothing.
    ''' </summary>
    Private _KifuFile As String
    Public Property KifuFile() As String
        Get
            Return _KifuFile
        End Get
        Set(ByVal value As String)
            _KifuFile = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        _KifuFile = ""
    End Sub

    ''' <summary>
    ''' Resets the letter counter and loads an empty Kifu, so the preview board starts blank.
    ''' ShowSetting must run before Preview, because Preview reads only the controls that
    ''' ShowSetting fills.
    ''' </summary>
    Private Sub dlgKifuRef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _Label = Asc("A")
        Goban1.ClearLabel()

        Dim kifuData As New GobanCtrl.Kifu(13)
        Goban1.LoadKifu(kifuData.Clone())

        ShowSetting(False)
        Preview()
    End Sub

    ''' <summary>
    ''' bReset True loads the Constant defaults and False loads the saved user settings. Colours are
    ''' stored as OLE integers and converted with ColorTranslator. Each image button's Enabled state
    ''' follows its checkbox. This method does not redraw the board, so callers follow it with
    ''' Preview.
    ''' </summary>
    Public Sub ShowSetting(ByVal bReset As Boolean)
        If bReset Then
            lblBackColor.BackColor = ColorTranslator.FromOle(GBSTYLE_COLOR_GOBAN)
            ' Setting Checked to False raises chkBackImage_CheckedChanged, which clears
            ' lblBackImage.Text and calls Preview on partly loaded controls. The image name is
            ' assigned after the checkbox, so that clearing is overwritten, and the caller's own
            ' Preview gives the final picture.
            chkBackImage.Checked = GBSTYLE_GOBANIMAGEUSE
            btnBackImage.Enabled = GBSTYLE_GOBANIMAGEUSE
            lblBackImage.Text = GBSTYLE_GOBANIMAGE
            lblActive.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_ACTIVE)
            lblInactive.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_INACTIVE)

            lblLabelCurMove.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELCURMOVE)
            lblLabelNextMove.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELNEXTMOVE)
            lblLabelLecture.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELLECTURE)
            lblLabelNumber.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELNUMBER)
            lblLabelNumberB.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELNUMBERB)
            lblLabelNumberW.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELNUMBERW)

            ' The same ordering applies here. Unchecking runs chkStoneImage_CheckedChanged, which
            ' blanks both names and pictures, and the lines that follow restore the names and
            ' pictures.
            chkStoneImage.Checked = GBSTYLE_STONEIMAGEUSE
            btnStoneImageB.Enabled = GBSTYLE_STONEIMAGEUSE
            btnStoneImageW.Enabled = GBSTYLE_STONEIMAGEUSE
            lblStoneImageB.Text = GBSTYLE_STONEIMAGEB
            lblStoneImageW.Text = GBSTYLE_STONEIMAGEW
        Else
            lblBackColor.BackColor = ColorTranslator.FromOle(My.Settings.GobanColorGoban)
            chkBackImage.Checked = My.Settings.GobanImageUse
            btnBackImage.Enabled = My.Settings.GobanImageUse
            lblBackImage.Text = My.Settings.GobanImage
            lblActive.ForeColor = ColorTranslator.FromOle(My.Settings.GobanColorActive)
            lblInactive.ForeColor = ColorTranslator.FromOle(My.Settings.GobanColorInactive)

            lblLabelCurMove.ForeColor = ColorTranslator.FromOle(My.Settings.GobanColorLabelCurMove)
            lblLabelNextMove.ForeColor = ColorTranslator.FromOle(My.Settings.GobanColorLabelNextMove)
            lblLabelLecture.ForeColor = ColorTranslator.FromOle(My.Settings.GobanColorLabelLecture)
            lblLabelNumber.ForeColor = ColorTranslator.FromOle(My.Settings.GobanColorLabelNumber)
            lblLabelNumberB.ForeColor = ColorTranslator.FromOle(My.Settings.GobanColorLabelNumberB)
            lblLabelNumberW.ForeColor = ColorTranslator.FromOle(My.Settings.GobanColorLabelNumberW)

            chkStoneImage.Checked = My.Settings.StoneImageUse
            btnStoneImageB.Enabled = My.Settings.StoneImageUse
            btnStoneImageW.Enabled = My.Settings.StoneImageUse
            lblStoneImageB.Text = My.Settings.StoneImageB
            lblStoneImageW.Text = My.Settings.StoneImageW
        End If

        ' The picture boxes show the named stone images. When a lookup returns Nothing, the
        ' built-in black or white bitmap is used instead, so the previews never show an empty box.
        Dim bmpB As System.Drawing.Bitmap = Util.GetStoneImage(lblStoneImageB.Text)
        Dim bmpW As System.Drawing.Bitmap = Util.GetStoneImage(lblStoneImageW.Text)

        If bmpB Is Nothing Then
            bmpB = My.Resources.gogui_black_40x40
        End If
        picStoneImageB.Image = bmpB

        If bmpW Is Nothing Then
            bmpW = My.Resources.gogui_white_40x40
        End If
        picStoneImageW.Image = bmpW
    End Sub

    ''' <summary>
    ''' Mirrors ShowSetting(False) field for field, turning colours back into OLE integers before
    ''' persisting with My.Settings.Save. chkInactive is not stored, because it only affects the
    ''' preview.
    ''' </summary>
    Public Sub SaveSetting()
        My.Settings.GobanColorGoban = ColorTranslator.ToOle(lblBackColor.BackColor)
        My.Settings.GobanImageUse = chkBackImage.Checked
        My.Settings.GobanImage = lblBackImage.Text
        My.Settings.GobanColorActive = ColorTranslator.ToOle(lblActive.ForeColor)
        My.Settings.GobanColorInactive = ColorTranslator.ToOle(lblInactive.ForeColor)

        My.Settings.GobanColorLabelCurMove = ColorTranslator.ToOle(lblLabelCurMove.ForeColor)
        My.Settings.GobanColorLabelNextMove = ColorTranslator.ToOle(lblLabelNextMove.ForeColor)
        My.Settings.GobanColorLabelLecture = ColorTranslator.ToOle(lblLabelLecture.ForeColor)
        My.Settings.GobanColorLabelNumber = ColorTranslator.ToOle(lblLabelNumber.ForeColor)
        My.Settings.GobanColorLabelNumberB = ColorTranslator.ToOle(lblLabelNumberB.ForeColor)
        My.Settings.GobanColorLabelNumberW = ColorTranslator.ToOle(lblLabelNumberW.ForeColor)

        My.Settings.StoneImageUse = chkStoneImage.Checked
        My.Settings.StoneImageB = lblStoneImageB.Text
        My.Settings.StoneImageW = lblStoneImageW.Text

        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Loads KifuFile into the board only when a name has been given, then turns the timer off.
    ''' Each time the timer is enabled, this runs once.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If KifuFile.Length > 0 Then
            Goban1.LoadKifu(KifuFile, False)
        End If
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Writes the current letter at the clicked point, then moves to the next letter. For example,
    ''' after placing Z the counter becomes Asc("Z") + 1 = 91, which is above 90, so it wraps to
    ''' Asc("A") = 65. The counter therefore stays within 65 to 90, and CByte cannot overflow.
    ''' </summary>
    Private Sub Goban1_DoClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Goban1.DoClick
        ' The event hands over a ClickArg typed as EventArgs. This assignment converts it and
        ' would throw if a different argument type arrived.
        Dim arg As GobanCtrl.ClickArg = e
        Goban1.SetLabel(arg.point.X, arg.point.Y, CByte(_Label))
        _Label += 1
        If _Label > Asc("Z") Then
            _Label = Asc("A")
        End If
    End Sub


    ''' <summary>
    ''' A newly opened file starts with no letters, and the next click places A again.
    ''' </summary>
    Private Sub Goban1_DoFileOpen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Goban1.DoFileOpen
        _Label = Asc("A")
        Goban1.ClearLabel()
    End Sub

    ''' <summary>
    ''' Ctrl+X clears every letter and restarts the sequence at A, the same reset used on load and
    ''' on file open.
    ''' </summary>
    Private Sub dlgKifuRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Control AndAlso e.KeyCode = Windows.Forms.Keys.X Then
            _Label = Asc("A")
            Goban1.ClearLabel()
        End If
    End Sub

    Dim _mtxBoard(19, 19) As Byte


    ''' <summary>
    ''' Character code of the letter the next board click will place, always kept between Asc("A")
    ''' and Asc("Z").
    ''' </summary>
    Private _Label As Integer
    ''' <summary>
    ''' Puts the default values back into the controls and previews them. Nothing is written to
    ''' My.Settings until Save is pressed.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ShowSetting(True)
        Preview()
    End Sub

    ''' <summary>
    ''' SaveSetting runs before Util.LoadGobanSetting, so the settings that are reloaded already
    ''' include this dialog's changes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        SaveSetting()
        Util.LoadGobanSetting()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without calling SaveSetting, so My.Settings keeps its earlier values.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Picking a colour unchecks the image option so the plain colour becomes visible. If the box
    ''' was checked, that also fires the checkbox handler, which clears the image name.
    ''' </summary>
    Private Sub btnBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackColor.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblBackColor.BackColor = ColorDialog1.Color
            chkBackImage.Checked = False
            Preview()
        End If
    End Sub

    ''' <summary>
    ''' Restores only the background default and, like a colour pick, turns the background image
    ''' off.
    ''' </summary>
    Private Sub btnBackColorReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackColorReset.Click
        lblBackColor.BackColor = ColorTranslator.FromOle(GBSTYLE_COLOR_GOBAN)
        chkBackImage.Checked = False
        Preview()
    End Sub

    ''' <summary>
    ''' Checking the box only enables the picker, and no image appears until a file is chosen.
    ''' Unchecking forgets the chosen name and redraws without it.
    ''' </summary>
    Private Sub chkBackImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBackImage.CheckedChanged
        btnBackImage.Enabled = chkBackImage.Checked
        If Not chkBackImage.Checked Then
            lblBackImage.Text = String.Empty
            Preview()
        End If
    End Sub

    Private Sub btnBackImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackImage.Click
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The file is copied into the style directory, replacing any file of the same name; a
            ' file picked from that directory is already in place. Only the file name is kept, so
            ' later lookups depend on that directory.
            Dim destPath As String = Util.GetStyleDir() + "\" + OpenFileDialog1.SafeFileName
            ' File.Copy throws when source and destination are the same file. Comparing the two
            ' full paths, ignoring case, skips the copy in that case.
            If Not String.Equals(IO.Path.GetFullPath(OpenFileDialog1.FileName), IO.Path.GetFullPath(destPath), StringComparison.OrdinalIgnoreCase) Then
                System.IO.File.Copy(OpenFileDialog1.FileName, destPath, True)
            End If
            lblBackImage.Text = OpenFileDialog1.SafeFileName
            Preview()
        End If
    End Sub


    Private Sub btnActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActive.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblActive.ForeColor = ColorDialog1.Color
            Preview()
        End If
    End Sub

    Private Sub lblActiveReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblActiveReset.Click
        lblActive.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_ACTIVE)
        Preview()
    End Sub


    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblInactive.ForeColor = ColorDialog1.Color
            Preview()
        End If
    End Sub

    Private Sub btnInactiveReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactiveReset.Click
        lblInactive.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_INACTIVE)
        Preview()
    End Sub

    ''' <summary>
    ''' This checkbox is not persisted and only changes the preview through Design.SetInactiveView.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        Preview()
    End Sub

    Private Sub btnLabelCurMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelCurMove.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblLabelCurMove.ForeColor = ColorDialog1.Color
            Preview()
        End If
    End Sub

    Private Sub btnLabelCurMoveReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelCurMoveReset.Click
        lblLabelCurMove.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELCURMOVE)
        Preview()
    End Sub

    Private Sub btnLabelNextMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelNextMove.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblLabelNextMove.ForeColor = ColorDialog1.Color
            Preview()
        End If
    End Sub

    Private Sub btnLabelNextMoveReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelNextMoveReset.Click
        lblLabelNextMove.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELNEXTMOVE)
        Preview()
    End Sub

    Private Sub btnLabelLecture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelLecture.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblLabelLecture.ForeColor = ColorDialog1.Color
            Preview()
        End If
    End Sub

    Private Sub btnLabelLectureReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelLectureReset.Click
        lblLabelLecture.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELLECTURE)
        Preview()
    End Sub

    Private Sub btnLabelNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelNumber.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblLabelNumber.ForeColor = ColorDialog1.Color
            Preview()
        End If
    End Sub

    Private Sub btnLabelNumberReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelNumberReset.Click
        lblLabelNumber.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELNUMBER)
        Preview()
    End Sub

    Private Sub btnLabelNumberB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelNumberB.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblLabelNumberB.ForeColor = ColorDialog1.Color
            Preview()
        End If
    End Sub

    Private Sub btnLabelNumberBReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelNumberBReset.Click
        lblLabelNumberB.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELNUMBERB)
        Preview()
    End Sub

    Private Sub btnLabelNumberW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelNumberW.Click
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblLabelNumberW.ForeColor = ColorDialog1.Color
            Preview()
        End If
    End Sub

    Private Sub btnLabelNumberWReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelNumberWReset.Click
        lblLabelNumberW.ForeColor = ColorTranslator.FromOle(GBSTYLE_COLOR_LABELNUMBERW)
        Preview()
    End Sub

    ''' <summary>
    ''' Unchecking blanks both image names and shows the built-in bitmaps. Checking only enables the
    ''' two picker buttons, and the stone images stay unset until one is chosen.
    ''' </summary>
    Private Sub chkStoneImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStoneImage.CheckedChanged
        btnStoneImageB.Enabled = chkStoneImage.Checked
        btnStoneImageW.Enabled = chkStoneImage.Checked
        If Not chkStoneImage.Checked Then
            lblStoneImageB.Text = String.Empty
            lblStoneImageW.Text = String.Empty

            picStoneImageB.Image = My.Resources.gogui_black_40x40
            picStoneImageW.Image = My.Resources.gogui_white_40x40
            Preview()
        End If
    End Sub

    ''' <summary>
    ''' The chooser opens with the current name. Its ImageName is read after ShowDialog whatever the
    ''' dialog result, and before Dispose releases the form. The built-in black bitmap stands in
    ''' when the name yields no image.
    ''' </summary>
    Private Sub btnStoneImageB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStoneImageB.Click
        Dim dlg As New dlgStoneImage()
        dlg.ImageName = lblStoneImageB.Text
        dlg.ShowDialog()
        Dim imageName As String = dlg.ImageName
        dlg.Dispose()
        Dim bmp As System.Drawing.Bitmap = Util.GetStoneImage(imageName)
        lblStoneImageB.Text = imageName

        If bmp Is Nothing Then
            bmp = My.Resources.gogui_black_40x40
        End If
        picStoneImageB.Image = bmp
        Preview()
    End Sub

    ''' <summary>
    ''' Same flow as the black stone chooser, with the built-in white bitmap as the fallback.
    ''' </summary>
    Private Sub btnStoneImageW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStoneImageW.Click
        Dim dlg As New dlgStoneImage()
        dlg.ImageName = lblStoneImageW.Text
        dlg.ShowDialog()
        Dim imageName As String = dlg.ImageName
        dlg.Dispose()
        Dim bmp As System.Drawing.Bitmap = Util.GetStoneImage(imageName)
        lblStoneImageW.Text = imageName

        If bmp Is Nothing Then
            bmp = My.Resources.gogui_white_40x40
        End If
        picStoneImageW.Image = bmp
        Preview()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole preview from the controls alone, so calling it repeatedly or in any order
    ''' gives the same result for the same control values. It sets the three on/off flags first,
    ''' then the images, then all nine colours, and finally redraws the board with Refresh.
    ''' </summary>
    Public Sub Preview()
        Design.SetImageUseTry(chkBackImage.Checked)
        Design.SetStoneImageUseTry(chkStoneImage.Checked)
        Design.SetInactiveView(chkInactive.Checked)

        ' The background image is cleared before the check, so an unchecked box leaves no earlier
        ' image behind.
        Design.SetImageTry(CType(Nothing, System.Drawing.Bitmap))
        If chkBackImage.Checked Then
            Design.SetImageTry(Util.CreateGobanImage(lblBackImage.Text))
        End If
        ' When stone images are off, both are set to Nothing instead of being left as they were,
        ' so turning the option off takes effect in the preview.
        If chkStoneImage.Checked Then
            Design.SetStoneImageBTry(Util.GetStoneImage(lblStoneImageB.Text))
            Design.SetStoneImageWTry(Util.GetStoneImage(lblStoneImageW.Text))
        Else
            Design.SetStoneImageBTry(CType(Nothing, System.Drawing.Bitmap))
            Design.SetStoneImageWTry(CType(Nothing, System.Drawing.Bitmap))
        End If

        Design.SetUserColorTry(GobanColor.Goban, lblBackColor.BackColor)
        Design.SetUserColorTry(GobanColor.Active, lblActive.ForeColor)
        Design.SetUserColorTry(GobanColor.Inactive, lblInactive.ForeColor)
        Design.SetUserColorTry(GobanColor.LabelCurMove, lblLabelCurMove.ForeColor)
        Design.SetUserColorTry(GobanColor.LabelNextMove, lblLabelNextMove.ForeColor)
        Design.SetUserColorTry(GobanColor.LabelLecture, lblLabelLecture.ForeColor)
        Design.SetUserColorTry(GobanColor.LabelNumber, lblLabelNumber.ForeColor)
        Design.SetUserColorTry(GobanColor.LabelNumberB, lblLabelNumberB.ForeColor)
        Design.SetUserColorTry(GobanColor.LabelNumberW, lblLabelNumberW.ForeColor)

        Goban1.Refresh()
    End Sub
End Class
