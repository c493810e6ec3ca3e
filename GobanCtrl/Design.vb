' Keeps the board's drawing settings as shared state in two parallel sets, a committed set and a
' "Try" set, covering colors, pens, brushes, a background image and custom stone images. Each
' committed setter updates its own field and then calls the matching Try setter, while Try setters
' change only the Try copy, so the Try set can drift away and is pulled back by the next committed
' call. Every getter takes bTry to choose which set it reads. Stone bitmaps come from two
' size-indexed tables of built-in images unless custom stone images are switched on and the board
' has 13 lines or fewer. SetInactiveView must run before colors are set for it to change the Try
' pens.
Option Explicit On

Imports Library

Public Class Design

  ''' <summary>
  ''' These markers are Public Shared variables, not constants, so any caller can reassign them and
  ''' every later reader sees the new text.
  ''' </summary>
  Public Shared SYMBOL_LIVE As String = "■"
  Public Shared SYMBOL_DEAD As String = "×"
  Public Shared SYMBOL_NOW As String = "▲"

  ''' <summary>
  ''' Declared with upper bound 8, so each array has nine slots indexed by the numeric value of
  ''' GobanColor; a value outside 0 to 8 makes the setters throw IndexOutOfRangeException.
  ''' </summary>
  Private Shared _UserColor(8) As Color
  Private Shared _UserColorTry(8) As Color
  Private Shared _ImageUse, _ImageUseTry As Boolean
  Private Shared _Image, _ImageTry As Bitmap
  Private Shared _StoneImageUse As Boolean
  Private Shared _StoneImageB, _StoneImageW As Bitmap
  Private Shared _StoneImageUseTry As Boolean
  Private Shared _StoneImageBTry, _StoneImageWTry As Bitmap
  ''' <summary>
  ''' Read only inside SetUserColorTry, so it affects only the Try Active pen and brush, and only
  ''' when a color is next set; changing it alone leaves existing pens as they are.
  ''' </summary>
  Private Shared _InactiveView As Boolean

  ''' <summary>
  ''' All pens and brushes start black and are recolored in place by the setters. Getters return
  ''' these same instances, so a Color change made by any holder shows up everywhere the object is
  ''' used.
  ''' </summary>
  Private Shared BrushGoban As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared PenInactive As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushInactive As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared PenActive As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushActive As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared PenLabelCurMove As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelCurMove As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelNextMove As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelLecture As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelNumber As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelNumberW As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelNumberB As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

  ''' <summary>
  ''' Mirror of the committed drawing objects above, returned by the getters when bTry is True.
  ''' </summary>
  Private Shared BrushGobanTry As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared PenInactiveTry As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushInactiveTry As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared PenActiveTry As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushActiveTry As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared PenLabelCurMoveTry As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelCurMoveTry As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelNextMoveTry As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelLectureTry As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelNumberTry As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelNumberWTry As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
  Private Shared BrushLabelNumberBTry As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))

  Public Shared Sub SetInactiveView(ByVal b As Boolean)

    _InactiveView = b

  End Sub

  ''' <summary>
  ''' Stores the color, recolors only the committed objects tied to that slot, then forwards to
  ''' SetUserColorTry. The committed Active pen always takes the Active color, whatever
  ''' _InactiveView holds.
  ''' </summary>
  Public Shared Sub SetUserColor(ByVal c As GobanColor, ByVal value As Color)

    _UserColor(c) = value

    Select Case c
      Case GobanColor.Goban : BrushGoban.Color = _UserColor(GobanColor.Goban)
      Case GobanColor.Active : PenActive.Color = _UserColor(GobanColor.Active) : BrushActive.Color = _UserColor(GobanColor.Active)
      Case GobanColor.Inactive : PenInactive.Color = _UserColor(GobanColor.Inactive) : BrushInactive.Color = _UserColor(GobanColor.Inactive)
      Case GobanColor.LabelCurMove : PenLabelCurMove.Color = _UserColor(GobanColor.LabelCurMove) : BrushLabelCurMove.Color = _UserColor(GobanColor.LabelCurMove)
      Case GobanColor.LabelNextMove : BrushLabelNextMove.Color = _UserColor(GobanColor.LabelNextMove)
      Case GobanColor.LabelLecture : BrushLabelLecture.Color = _UserColor(GobanColor.LabelLecture)
      Case GobanColor.LabelNumber : BrushLabelNumber.Color = _UserColor(GobanColor.LabelNumber)
      Case GobanColor.LabelNumberB : BrushLabelNumberB.Color = _UserColor(GobanColor.LabelNumberB)
      Case GobanColor.LabelNumberW : BrushLabelNumberW.Color = _UserColor(GobanColor.LabelNumberW)
    End Select

    ' Keeps the Try set in step after a committed change; the Try Active pen may still differ,
    ' because SetUserColorTry applies _InactiveView.
    SetUserColorTry(c, value)

  End Sub

  ''' <summary>
  ''' Sets the committed flag and the Try flag to the same value; SetImageUseTry alone changes only
  ''' the Try flag.
  ''' </summary>
  Public Shared Sub SetImageUse(ByVal b As Boolean)

    _ImageUse = b

    SetImageUseTry(b)

  End Sub

  Public Shared Sub SetImageUseTry(ByVal b As Boolean)

    _ImageUseTry = b

  End Sub

  ''' <summary>
  ''' Both fields end up referring to the same Bitmap object, so the committed and Try images are
  ''' one instance until SetImageTry assigns another.
  ''' </summary>
  Public Shared Sub SetImage(ByVal bmp As Bitmap)

    _Image = bmp

    SetImageTry(bmp)

  End Sub

  Public Shared Sub SetImageTry(ByVal bmp As Bitmap)

    _ImageTry = bmp

  End Sub

  ''' <summary>
  ''' Works like SetImageUse, but for the flag that enables the custom stone bitmaps read by
  ''' GetStoneImage.
  ''' </summary>
  Public Shared Sub SetStoneImageUse(ByVal b As Boolean)

    _StoneImageUse = b

    SetStoneImageUseTry(b)

  End Sub

  Public Shared Sub SetStoneImageUseTry(ByVal b As Boolean)

    _StoneImageUseTry = b

  End Sub

  ''' <summary>
  ''' Assigns the same Bitmap reference to the committed and Try fields; passing Nothing makes
  ''' GetStoneImage fall back to the built-in black stone.
  ''' </summary>
  Public Shared Sub SetStoneImageB(ByVal bmp As Bitmap)

    _StoneImageB = bmp

    SetStoneImageBTry(bmp)

  End Sub

  Public Shared Sub SetStoneImageBTry(ByVal bmp As Bitmap)

    _StoneImageBTry = bmp

  End Sub

  ''' <summary>
  ''' Counterpart of SetStoneImageB for white stones, with the same sharing and Nothing fallback.
  ''' </summary>
  Public Shared Sub SetStoneImageW(ByVal bmp As Bitmap)

    _StoneImageW = bmp

    SetStoneImageWTry(bmp)

  End Sub

  Public Shared Sub SetStoneImageWTry(ByVal bmp As Bitmap)

    _StoneImageWTry = bmp

  End Sub

  ''' <summary>
  ''' Updates only the Try set. It is called directly for tentative changes and from SetUserColor
  ''' after each committed change.
  ''' </summary>
  Public Shared Sub SetUserColorTry(ByVal c As GobanColor, ByVal value As Color)

    _UserColorTry(c) = value

    Select Case c
      Case GobanColor.Goban : BrushGobanTry.Color = _UserColorTry(GobanColor.Goban)
      ' Active and Inactive share one branch, so setting either slot rebuilds both Try pen pairs
      ' from the values currently stored. Setting Inactive also refreshes the Active pair.
      Case GobanColor.Active, GobanColor.Inactive
        PenInactiveTry.Color = _UserColorTry(GobanColor.Inactive) : BrushInactiveTry.Color = _UserColorTry(GobanColor.Inactive)
        ' With the inactive view on, the Active pair takes the Inactive color. For example, if
        ' Active is set to red while _InactiveView is True, red is stored in the slot but
        ' PenActiveTry gets the Inactive color. Red appears only after a later Active or Inactive
        ' set made while the flag is False.
        If _InactiveView Then
          PenActiveTry.Color = _UserColorTry(GobanColor.Inactive) : BrushActiveTry.Color = _UserColorTry(GobanColor.Inactive)
        Else
          PenActiveTry.Color = _UserColorTry(GobanColor.Active) : BrushActiveTry.Color = _UserColorTry(GobanColor.Active)
        End If
      Case GobanColor.LabelCurMove : PenLabelCurMoveTry.Color = _UserColorTry(GobanColor.LabelCurMove) : BrushLabelCurMoveTry.Color = _UserColorTry(GobanColor.LabelCurMove)
      Case GobanColor.LabelNextMove : BrushLabelNextMoveTry.Color = _UserColorTry(GobanColor.LabelNextMove)
      Case GobanColor.LabelLecture : BrushLabelLectureTry.Color = _UserColorTry(GobanColor.LabelLecture)
      Case GobanColor.LabelNumber : BrushLabelNumberTry.Color = _UserColorTry(GobanColor.LabelNumber)
      Case GobanColor.LabelNumberB : BrushLabelNumberBTry.Color = _UserColorTry(GobanColor.LabelNumberB)
      Case GobanColor.LabelNumberW : BrushLabelNumberWTry.Color = _UserColorTry(GobanColor.LabelNumberW)
    End Select

  End Sub

  ''' <summary>
  ''' Holds 49 black stone bitmaps, where index i holds the (16 + i)-pixel image: index 0 is 16x16
  ''' and index 48 is 64x64. GetStoneImage relies on this order. The resources are read once, when
  ''' the class is first used.
  ''' </summary>
  Private Shared StoneBImages() As Bitmap = { _
    My.Resources.gogui_black_16x16, My.Resources.gogui_black_17x17, My.Resources.gogui_black_18x18, My.Resources.gogui_black_19x19, _
    My.Resources.gogui_black_20x20, My.Resources.gogui_black_21x21, My.Resources.gogui_black_22x22, My.Resources.gogui_black_23x23, _
    My.Resources.gogui_black_24x24, My.Resources.gogui_black_25x25, My.Resources.gogui_black_26x26, My.Resources.gogui_black_27x27, _
    My.Resources.gogui_black_28x28, My.Resources.gogui_black_29x29, My.Resources.gogui_black_30x30, My.Resources.gogui_black_31x31, _
    My.Resources.gogui_black_32x32, My.Resources.gogui_black_33x33, My.Resources.gogui_black_34x34, My.Resources.gogui_black_35x35, _
    My.Resources.gogui_black_36x36, My.Resources.gogui_black_37x37, My.Resources.gogui_black_38x38, My.Resources.gogui_black_39x39, _
    My.Resources.gogui_black_40x40, My.Resources.gogui_black_41x41, My.Resources.gogui_black_42x42, My.Resources.gogui_black_43x43, _
    My.Resources.gogui_black_44x44, My.Resources.gogui_black_45x45, My.Resources.gogui_black_46x46, My.Resources.gogui_black_47x47, _
    My.Resources.gogui_black_48x48, My.Resources.gogui_black_49x49, My.Resources.gogui_black_50x50, My.Resources.gogui_black_51x51, _
    My.Resources.gogui_black_52x52, My.Resources.gogui_black_53x53, My.Resources.gogui_black_54x54, My.Resources.gogui_black_55x55, _
    My.Resources.gogui_black_56x56, My.Resources.gogui_black_57x57, My.Resources.gogui_black_58x58, My.Resources.gogui_black_59x59, _
    My.Resources.gogui_black_60x60, My.Resources.gogui_black_61x61, My.Resources.gogui_black_62x62, My.Resources.gogui_black_63x63, _
    My.Resources.gogui_black_64x64}

  ''' <summary>
  ''' Same layout as StoneBImages, for white stones; both tables must keep the same length and
  ''' order.
  ''' </summary>
  Private Shared StoneWImages() As Bitmap = { _
    My.Resources.gogui_white_16x16, My.Resources.gogui_white_17x17, My.Resources.gogui_white_18x18, My.Resources.gogui_white_19x19, _
    My.Resources.gogui_white_20x20, My.Resources.gogui_white_21x21, My.Resources.gogui_white_22x22, My.Resources.gogui_white_23x23, _
    My.Resources.gogui_white_24x24, My.Resources.gogui_white_25x25, My.Resources.gogui_white_26x26, My.Resources.gogui_white_27x27, _
    My.Resources.gogui_white_28x28, My.Resources.gogui_white_29x29, My.Resources.gogui_white_30x30, My.Resources.gogui_white_31x31, _
    My.Resources.gogui_white_32x32, My.Resources.gogui_white_33x33, My.Resources.gogui_white_34x34, My.Resources.gogui_white_35x35, _
    My.Resources.gogui_white_36x36, My.Resources.gogui_white_37x37, My.Resources.gogui_white_38x38, My.Resources.gogui_white_39x39, _
    My.Resources.gogui_white_40x40, My.Resources.gogui_white_41x41, My.Resources.gogui_white_42x42, My.Resources.gogui_white_43x43, _
    My.Resources.gogui_white_44x44, My.Resources.gogui_white_45x45, My.Resources.gogui_white_46x46, My.Resources.gogui_white_47x47, _
    My.Resources.gogui_white_48x48, My.Resources.gogui_white_49x49, My.Resources.gogui_white_50x50, My.Resources.gogui_white_51x51, _
    My.Resources.gogui_white_52x52, My.Resources.gogui_white_53x53, My.Resources.gogui_white_54x54, My.Resources.gogui_white_55x55, _
    My.Resources.gogui_white_56x56, My.Resources.gogui_white_57x57, My.Resources.gogui_white_58x58, My.Resources.gogui_white_59x59, _
    My.Resources.gogui_white_60x60, My.Resources.gogui_white_61x61, My.Resources.gogui_white_62x62, My.Resources.gogui_white_63x63, _
    My.Resources.gogui_white_64x64}

  Public Shared Function GetBrushGoban(ByVal bTry As Boolean) As SolidBrush

    ' IIf evaluates both arguments and returns Object, which is converted back to the declared
    ' return type. Both arguments are plain fields, so evaluating both has no side effects. The
    ' getters below follow the same pattern.
    Return IIf(bTry, BrushGobanTry, BrushGoban)

  End Function

  Public Shared Function GetImageUse(ByVal bTry As Boolean) As Boolean

    Return IIf(bTry, _ImageUseTry, _ImageUse)

  End Function

  Public Shared Function GetImage(ByVal bTry As Boolean) As Bitmap

    Return IIf(bTry, _ImageTry, _Image)

  End Function

  Public Shared Function GetPenActive(ByVal bTry As Boolean) As Pen

    Return IIf(bTry, PenActiveTry, PenActive)

  End Function

  Public Shared Function GetPenInactive(ByVal bTry As Boolean) As Pen

    Return IIf(bTry, PenInactiveTry, PenInactive)

  End Function

  Public Shared Function GetBrushActive(ByVal bTry As Boolean) As SolidBrush

    Return IIf(bTry, BrushActiveTry, BrushActive)

  End Function

  Public Shared Function GetBrushInactive(ByVal bTry As Boolean) As SolidBrush

    Return IIf(bTry, BrushInactiveTry, BrushInactive)

  End Function

  Public Shared Function GetPenLabelCurMove(ByVal bTry As Boolean) As Pen

    Return IIf(bTry, PenLabelCurMoveTry, PenLabelCurMove)

  End Function

  Public Shared Function GetBrushLabelCurMove(ByVal bTry As Boolean) As SolidBrush

    Return IIf(bTry, BrushLabelCurMoveTry, BrushLabelCurMove)

  End Function

  Public Shared Function GetBrushLabelNextMove(ByVal bTry As Boolean) As SolidBrush

    Return IIf(bTry, BrushLabelNextMoveTry, BrushLabelNextMove)

  End Function

  Public Shared Function GetBrushLabelLecture(ByVal bTry As Boolean) As SolidBrush

    Return IIf(bTry, BrushLabelLectureTry, BrushLabelLecture)

  End Function

  Public Shared Function GetBrushLabelNumber(ByVal bTry As Boolean) As SolidBrush

    Return IIf(bTry, BrushLabelNumberTry, BrushLabelNumber)

  End Function

  Public Shared Function GetBrushLabelNumberW(ByVal bTry As Boolean) As SolidBrush

    Return IIf(bTry, BrushLabelNumberWTry, BrushLabelNumberW)

  End Function

  Public Shared Function GetBrushLabelNumberB(ByVal bTry As Boolean) As SolidBrush

    Return IIf(bTry, BrushLabelNumberBTry, BrushLabelNumberB)

  End Function

  ''' <summary>
  ''' Chooses a built-in stone bitmap by cell size, then may replace it with a custom image. Custom
  ''' images are returned at their own size; nSz does not scale them.
  ''' </summary>
  Public Shared Function GetStoneImage(ByVal c As StoneColor, ByVal nGobanSz As Integer, ByVal nSz As Integer, ByVal bTry As Boolean) As Bitmap

    Dim n As Integer

    ' Clamps nSz to the table range 16 to 64 and turns it into an index. For example, 30 gives n =
    ' 14, the 30x30 image; 70 gives 48, the 64x64 image; 10 gives 0, the 16x16 image.
    If nSz > 64 Then
      n = 48
    ElseIf nSz < 16 Then
      n = 0
    Else
      n = nSz - 16
    End If

    Dim bmp As Bitmap

    ' Any color other than BLACK gets a white stone.
    If c = StoneColor.BLACK Then
      bmp = StoneBImages(n)
    Else
      bmp = StoneWImages(n)
    End If

    ' Custom stones apply only to boards with 13 lines or fewer; larger boards always use the
    ' built-in table image.
    If nGobanSz <= 13 Then
      If bTry Then
        If _StoneImageUseTry Then
          If c = StoneColor.BLACK Then
            ' If no custom bitmap was set, the table image chosen above is kept even while the use
            ' flag is on.
            If _StoneImageBTry IsNot Nothing Then
              bmp = _StoneImageBTry
            End If
          Else
            If _StoneImageWTry IsNot Nothing Then
              bmp = _StoneImageWTry
            End If
          End If
        End If
      Else
        If _StoneImageUse Then
          If c = StoneColor.BLACK Then
            If _StoneImageB IsNot Nothing Then
              bmp = _StoneImageB
            End If
          Else
            If _StoneImageW IsNot Nothing Then
              bmp = _StoneImageW
            End If
          End If
        End If
      End If
    End If

    ' Returns a shared instance, either from a table or from the stored fields, so repeated calls
    ' with the same arguments give the same object.
    Return bmp

  End Function

End Class
