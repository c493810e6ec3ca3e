Partial Public Class Kifu

#Region "Constructor"
  ''' <summary>
  ''' 19路盤の空の棋譜。
  ''' </summary>
  Public Sub New()
    ' Chains to the sized constructor, so a default record is for a 19-line board.
    Me.New(19)
  End Sub

  ''' <summary>
  ''' nSize路盤の空の棋譜。ヘッダの文字列は空文字、GMは1(囲碁)。
  ''' </summary>
  Public Sub New(ByVal nSize As Integer)
    ' Every header string is set to an empty string, so none is Nothing after construction.
    m_strFF = "" : m_strEV = "" : m_strDT = "" : m_strOT = "" : m_strPB = "" : m_strBR = ""
    m_strPW = "" : m_strWR = "" : m_strRE = "" : m_strRU = "" : m_strAP = ""
    m_nSZ = nSize
    m_nGM = 1
    ' The star tables for all three board sizes are built whatever nSize is. For the 9-line table
    ' (edge 3, center 5), f = 9+1-3 = 7, so the corners are (7,3), (3,7), (7,7) and (3,3).
    m_aryStar9 = MakeStarArray(9, 3, 5)
    m_aryStar13 = MakeStarArray(13, 4, 7)
    m_aryStar19 = MakeStarArray(19, 4, 10)
    m_lstTESU = New List(Of Stone)
    m_nAgehama = New Integer(1) {}
    ' The matrix has indexes 0 to 19 in both dimensions for every nSize, so it covers star
    ' coordinates up to 19.
    m_mtxBoard = New Stone(19, 19) {}
    ' 根の値は手ではないが、DoRemoveが現在位置の値を読むので空の石を置く
    m_Root = New Library.Data.Tree.TreeElement(New Stone())
    m_curElement = m_Root
    UpdateTesu()
  End Sub

  ''' <summary>
  ''' Clone(bSimple=False): 棋譜木(変化を含む)と現在位置の深いコピー。
  ''' CloneSimple(bSimple=True): ヘッダと、現在表示している局面までの手順だけを一本道にしたコピー。
  ''' </summary>
  Public Sub New(ByVal src As Kifu, ByVal bSimple As Boolean)
    ' The chained constructor first builds an empty record with a new root and default fields. The
    ' lines below then overwrite the header with the source's values.
    Me.New(src.m_nSZ)
    m_strFF = src.m_strFF : m_strEV = src.m_strEV : m_strDT = src.m_strDT : m_strOT = src.m_strOT
    m_strPB = src.m_strPB : m_strBR = src.m_strBR : m_strPW = src.m_strPW : m_strWR = src.m_strWR
    m_strRE = src.m_strRE : m_strRU = src.m_strRU : m_strAP = src.m_strAP
    m_nHA = src.m_nHA : m_sKM = src.m_sKM : m_nTM = src.m_nTM : m_nGM = src.m_nGM

    ' Simple copy: one cloned move per node for moves 0 to m_nShowCnt-1, with no variations. If 3
    ' moves are shown, the chain is root→1→2→3 and the current position is the third node. If
    ' m_nShowCnt is 0, the current position stays at the root.
    If bSimple Then
      Dim element As Library.Data.Tree.TreeElement = m_Root
      For i As Integer = 0 To src.m_nShowCnt - 1
        Dim child As New Library.Data.Tree.TreeElement(src.m_lstTESU(i).Clone)
        element.Add(child)
        element = child
      Next
      m_curElement = element
    Else
      CopyTree(src.m_Root, m_Root, src.m_curElement)
    End If
    UpdateTesu()
  End Sub

  ''' <summary>
  ''' srcの子孫をdstの下へ複製する。srcCurの複製を現在位置にする。
  ''' </summary>
  Private Sub CopyTree(ByVal src As Library.Data.Tree.TreeElement, ByVal dst As Library.Data.Tree.TreeElement, ByVal srcCur As Library.Data.Tree.TreeElement)
    ' If srcCur is the source root, the new root becomes current. If srcCur is never reached,
    ' m_curElement keeps the root set by the chained constructor.
    If src Is srcCur Then m_curElement = dst
    For Each child As Library.Data.Tree.TreeElement In src.ChildElements
      ' The root's own value is not copied; only descendants are. A value that is not a Stone
      ' makes CType throw.
      Dim copy As New Library.Data.Tree.TreeElement(CType(child.Value, Stone).Clone)
      dst.Add(copy)
      CopyTree(child, copy, srcCur)
    Next
  End Sub

  ''' <summary>
  ''' 置石の配置表 (置石数, 何個目)。nEdgeは隅の星の線、nCenterは天元の線。
  ''' 2子から右上・左下・右下・左上の隅、5子と7子と9子で天元、6子から左右の辺、8子から上下の辺。
  ''' </summary>
  Private Shared Function MakeStarArray(ByVal nSize As Integer, ByVal nEdge As Integer, ByVal nCenter As Integer) As Point(,)
    ' f is the far star line. With 19 lines and edge 4, f = 19+1-4 = 16.
    Dim f As Integer = nSize + 1 - nEdge
    Dim c As Integer = nCenter
    Dim corners() As Point = {New Point(f, nEdge), New Point(nEdge, f), New Point(f, f), New Point(nEdge, nEdge)}
    Dim sides() As Point = {New Point(nEdge, c), New Point(f, c), New Point(c, nEdge), New Point(c, f)}
    ' The first index runs from 0 to 9 and row 0 stays unused. The second index has nine slots,
    ' and slots past the stone count stay Point.Empty.
    Dim ary(9, 8) As Point

    For nHA As Integer = 1 To 9
      Dim lst As New List(Of Point)
      ' Corners come first and in this order, so 3 stones take the first three corners.
      lst.AddRange(corners.Take(Math.Min(nHA, 4)))
      If nHA >= 6 Then lst.AddRange(sides.Take(IIf(nHA >= 8, 4, 2)))
      ' Odd counts from 5 add tengen. 7 = 4 corners + 2 sides + center, 8 = 4 + 4, and 9 = 4 + 4 +
      ' 1.
      If nHA Mod 2 = 1 AndAlso nHA >= 5 Then lst.Add(New Point(c, c))
      For i As Integer = 0 To lst.Count - 1
        ary(nHA, i) = lst(i)
      Next
    Next
    Return ary
  End Function
#End Region

End Class
