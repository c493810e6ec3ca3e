' Keeps a game record as a tree of Stone values and derives the board for the current position
' from it. Editing calls (DoMove, DoPlace, DoPass, DoBack, DoRemove, DoChangeColor) and navigation
' calls (DoNavi, DoNaviTo) change the tree or m_curElement and then call UpdateTesu. UpdateTesu
' flattens two things into m_lstTESU: the path from the root to the current element, and the
' first-child line below it. It then sets m_nShowCnt to the current element's place in that list
' and replays that many entries to rebuild captures, the ko point and m_mtxBoard. Queries such as
' IsMovable, GetNextColor, GetStone and IsSuicide read only that list and board, so they reflect
' the last rebuild. Init needs m_Root set, since it clears the tree and lays down the m_nHA placed
' stones.
Partial Public Class Kifu : Implements ICloneable

  Private m_Root As Library.Data.Tree.TreeElement  '再生中の棋譜木
  Private m_curElement As Library.Data.Tree.TreeElement  '現在再生中の棋譜要素

  Private m_aryStar9(,) As Point    '9路盤の星配置
  Private m_aryStar13(,) As Point   '13路盤の星配置
  Private m_aryStar19(,) As Point   '19路盤の星配置

  Private m_strFF As String
  Private m_nSZ As Integer
  Private m_strEV As String
  Private m_strDT As String
  Private m_nHA As Integer
  Private m_sKM As Single
  Private m_strOT As String
  Private m_strPB As String
  Private m_strBR As String
  Private m_strPW As String
  Private m_strWR As String
  Private m_strRE As String
  Private m_strRU As String
  Private m_nTM As Integer
  Private m_strAP As String
  Private m_nGM As Integer
  ''' <summary>
  ''' Clones of the tree's stones in play order, rebuilt by UpdateTesu: moves up to the current
  ''' element, then the first-child line after it.
  ''' </summary>
  Private m_lstTESU As List(Of Stone)
  ''' <summary>
  ''' How many leading entries of m_lstTESU are replayed onto the board; it equals the current
  ''' element's 1-based position in the list.
  ''' </summary>
  Private m_nShowCnt As Integer

  ''' <summary>
  ''' Removed-stone counters indexed by the color of the stone that was removed, not by the color
  ''' that removed it.
  ''' </summary>
  Private m_nAgehama() As Integer
  ''' <summary>
  ''' Board built by the last replay, addressed 1..19 on both axes; index 0 is never written by
  ''' UpdateTesu.
  ''' </summary>
  Private m_mtxBoard(,) As Stone
  ''' <summary>
  ''' The single point taken in the last ko-shaped capture; (0,0) means none, because board
  ''' coordinates start at 1.
  ''' </summary>
  Private m_ptKouPos As Point

#Region "Properties"
  Public Property Root() As Library.Data.Tree.TreeElement
    Get
      Return Me.m_Root
    End Get
    Set(ByVal Value As Library.Data.Tree.TreeElement)
      Me.m_Root = Value
    End Set
  End Property

  Public Property FF() As String
    Get
      Return Me.m_strFF
    End Get
    Set(ByVal Value As String)
      Me.m_strFF = Value
    End Set
  End Property

  Public Property HA() As Integer
    Get
      Return Me.m_nHA
    End Get
    Set(ByVal Value As Integer)
      Me.m_nHA = Value
    End Set
  End Property

  Public Property SZ() As Integer
    Get
      Return Me.m_nSZ
    End Get
    Set(ByVal Value As Integer)
      Me.m_nSZ = Value
    End Set
  End Property

  Public Property TM() As Integer
    Get
      Return Me.m_nTM
    End Get
    Set(ByVal Value As Integer)
      Me.m_nTM = Value
    End Set
  End Property

  Public Property KM() As Single
    Get
      Return Me.m_sKM
    End Get
    Set(ByVal Value As Single)
      Me.m_sKM = Value
    End Set
  End Property

  Public Property AP() As String
    Get
      Return Me.m_strAP
    End Get
    Set(ByVal Value As String)
      Me.m_strAP = Value
    End Set
  End Property

  Public Property BR() As String
    Get
      Return Me.m_strBR
    End Get
    Set(ByVal Value As String)
      Me.m_strBR = Value
    End Set
  End Property

  Public Property DT() As String
    Get
      Return Me.m_strDT
    End Get
    Set(ByVal Value As String)
      Me.m_strDT = Value
    End Set
  End Property

  Public Property EV() As String
    Get
      Return Me.m_strEV
    End Get
    Set(ByVal Value As String)
      Me.m_strEV = Value
    End Set
  End Property

  Public Property GM() As Integer
    Get
      Return Me.m_nGM
    End Get
    Set(ByVal Value As Integer)
      Me.m_nGM = Value
    End Set
  End Property

  Public Property OT() As String
    Get
      Return Me.m_strOT
    End Get
    Set(ByVal Value As String)
      Me.m_strOT = Value
    End Set
  End Property

  Public Property PB() As String
    Get
      Return Me.m_strPB
    End Get
    Set(ByVal Value As String)
      Me.m_strPB = Value
    End Set
  End Property

  Public Property PW() As String
    Get
      Return Me.m_strPW
    End Get
    Set(ByVal Value As String)
      Me.m_strPW = Value
    End Set
  End Property

  Public Property RE() As String
    Get
      Return Me.m_strRE
    End Get
    Set(ByVal Value As String)
      Me.m_strRE = Value
    End Set
  End Property

  Public Property RU() As String
    Get
      Return Me.m_strRU
    End Get
    Set(ByVal Value As String)
      Me.m_strRU = Value
    End Set
  End Property

  Public Property WR() As String
    Get
      Return Me.m_strWR
    End Get
    Set(ByVal Value As String)
      Me.m_strWR = Value
    End Set
  End Property

  Public Property TESU() As List(Of Stone)
    Get
      Return Me.m_lstTESU
    End Get
    Set(ByVal Value As List(Of Stone))
      Me.m_lstTESU = Value
    End Set
  End Property

  Public Property ShowCnt() As Integer
    Get
      Return Me.m_nShowCnt
    End Get
    Set(ByVal value As Integer)
      Me.m_nShowCnt = value
    End Set
  End Property

  ''' <summary>
  ''' Returns the count for the given color as cast to an array index, as left by the last
  ''' UpdateTesu replay.
  ''' </summary>
  Default Public ReadOnly Property Agehama(ByVal color As StoneColor) As Integer
    Get
      Return Me.m_nAgehama(color)
    End Get
  End Property

  Public ReadOnly Property Setting() As String
    Get
      Dim strSettings As New System.Text.StringBuilder
      strSettings.AppendFormat("SZ:{0} ", SZ)
      If HA > 0 Then
        strSettings.AppendFormat("HA:{0} ", HA)
      End If
      If KM <> 0 Then
        strSettings.AppendFormat("KM:{0} ", KM)
      Else
        strSettings.AppendFormat("KM:None ")
      End If

      If TM > 0 Then  'defined time
        If TM \ 3600 > 0 Then
          strSettings.AppendFormat("Time：{0}h{1}m ", TM \ 3600, (TM Mod 3600) \ 60)
        Else
          strSettings.AppendFormat("Time：{0}m ", (TM Mod 3600) \ 60)
        End If
        If Not OT.Equals(String.Empty) Then
          strSettings.AppendFormat("{0}", OT)
        End If
      Else
        If Not OT.Equals(String.Empty) Then  '持ち時間なし(0)で秒読み(byo)の場合
          strSettings.AppendFormat("Time:{0}", OT)
        End If
      End If
      Return strSettings.ToString
    End Get
  End Property

  Public ReadOnly Property Setting2() As String
    Get
      Dim strSettings As New System.Text.StringBuilder
      strSettings.AppendFormat("SZ:{0} ", SZ)
      If HA > 0 Then
        strSettings.AppendFormat("HA:{0} ", HA)
      End If
      If KM <> 0 Then
        strSettings.AppendFormat("KM:{0} ", KM)
      Else
        strSettings.AppendFormat("KM:None ")
      End If
      Return strSettings.ToString
    End Get
  End Property

  Private ReadOnly Property KouPos() As Point
    Get
      Return Me.m_ptKouPos
    End Get
  End Property

#End Region

#Region "ICloneable Public Function"
  '''<summary>Create a deep copy of current kifu.</summary>
  '''<returns>A new kifu instance with deep copy of containing elements.</returns>
  Public Function Clone() As Kifu
    ' Passes False to the copying constructor; CloneSimple below passes True for its lighter
    ' variant.
    Return New Kifu(Me, False)
  End Function

  Public Function CloneSimple() As Kifu
    Return New Kifu(Me, True)
  End Function

  Private Function CloneObject() As Object Implements ICloneable.Clone
    ' Routes the untyped ICloneable call to the typed Clone, so both give the same copy.
    Return Clone()
  End Function
#End Region

#Region "Clear Functions"
  Private Sub ClearMatrix()
    ' Empties cells 1..19 in both directions of m_mtxBoard; row and column 0 are not touched.
    For i As Integer = 1 To 19
      For j As Integer = 1 To 19
        m_mtxBoard(i, j) = Nothing
      Next
    Next
  End Sub
#End Region

#Region "Initialize"
  Public Sub Init()
    Dim elementParent As Library.Data.Tree.TreeElement
    Dim stone As Stone
    Dim elementKifu As Library.Data.Tree.TreeElement

    ' Drops every existing branch so the new record starts from an empty root.
    m_Root.RemoveAllChild()      '棋譜上書き準備

    m_curElement = m_Root

    If m_nHA > 0 Then  '置石あり
      Dim aryStarPoints(,) As Point
      aryStarPoints = GetStarArray()

      elementParent = m_Root  '置石処理の親要素
      ' Each placed stone is added as the only child of the previous one, so the stones form a
      ' single line. Their points come from row m_nHA of the star table: with m_nHA = 3, entries
      ' (3,0), (3,1), (3,2).
      For i As Integer = 0 To m_nHA - 1
        stone = New Stone(aryStarPoints(m_nHA, i).X, aryStarPoints(m_nHA, i).Y, StoneMoveType.PLACE, StoneColor.BLACK, StoneState.ONBOARD, 0, "", "")
        elementKifu = New Library.Data.Tree.TreeElement(stone)
        elementParent.Add(elementKifu)
        elementParent = elementKifu
      Next
    End If

    ' With m_nShowCnt 0 below m_nHA, UpdateTesu moves the current element to the last placed
    ' stone.
    UpdateTesu()
  End Sub
#End Region

#Region "UpdateTesu"
  Private Sub UpdateTesu()
    Dim elementVisitor As Library.Data.Tree.TreeElementVisitor
    Dim stone As Stone
    Dim stoneNow As Stone

    ' The list is rebuilt from scratch on every call. Entries are clones with State reset to
    ' ONBOARD, so capture marks from an earlier replay never carry over.
    m_lstTESU.Clear()         '手順リストの初期化
    m_nShowCnt = 0

    elementVisitor = New Library.Data.Tree.TreeElementVisitor(Me.m_curElement)
    ' First pass: follows only first children below the current element and appends them, giving
    ' the default continuation after it.
    Do While elementVisitor.CurrentElement.HasChild    'データ上の現在位置より、各子要素の枝を束ねて手順を比較し、表示手数を求めて、手順リストに追加

      stone = elementVisitor.CurrentElement.FirstChild.Value
      stone = stone.Clone
      stone.State = StoneState.ONBOARD
      m_lstTESU.Add(stone)

      elementVisitor.MoveToFirstChild()
    Loop

    ' Second pass: climbs from the current element until IsTop, inserting each value at the front.
    ' The list then reads root-to-current, followed by the continuation.
    elementVisitor = New Library.Data.Tree.TreeElementVisitor(Me.m_curElement)
    Do Until elementVisitor.IsTop
      stone = elementVisitor.CurrentElement.Value
      stone = stone.Clone
      stone.State = StoneState.ONBOARD
      m_lstTESU.Insert(0, stone)
      elementVisitor.MoveUp()
    Loop

    ' Finds the current element's UID in the list to set the shown count. If the current element
    ' is at the top, no match is attempted and the count stays 0.
    For i As Integer = 0 To m_lstTESU.Count - 1
      stone = m_lstTESU(i)
      If Not m_curElement.IsTop Then
        stoneNow = m_curElement.Value
        If stone.UID.Equals(stoneNow.UID) Then
          m_nShowCnt = i + 1
        End If
      End If
    Next

    ' Keeps the position from sitting among the placed stones: with m_nHA 2 and a count of 0, the
    ' count becomes 2 and the current element moves to entry 1. The list must therefore hold at
    ' least m_nHA entries.
    If m_nShowCnt < m_nHA Then
      m_nShowCnt = m_nHA
      MoveTo(m_lstTESU(m_nShowCnt - 1).UID)  'データ上の現在位置を在るべき場所に移動する
    End If

    Dim aryBoard(,) As Stone
    'main loop
    aryBoard = New Stone(19, 19) {}
    ' Captures and the ko point restart from zero because the whole game is replayed; a shown
    ' count of 10 replays entries 0 to 9.
    m_nAgehama(StoneColor.BLACK) = 0
    m_nAgehama(StoneColor.WHITE) = 0
    m_ptKouPos = New Point(0, 0)

    ' Replays on a fresh array so stones removed in earlier replays cannot linger, then copies
    ' cells 1..19 into m_mtxBoard.
    For nCnt As Integer = 0 To m_nShowCnt - 1
      UpdateOnboardState(aryBoard, m_lstTESU(nCnt))
    Next

    For i As Integer = 1 To 19
      For j As Integer = 1 To 19
        Me.m_mtxBoard(i, j) = aryBoard(i, j)
      Next
    Next
  End Sub

  ''' <summary>
  ''' Applies one list entry to the board. A pass only clears the ko point. A placed stone is set
  ''' with no capture checks. A move is set, then each orthogonal opposing group with no empty
  ''' neighbour is removed. The ko point is then decided from how many stones were taken.
  ''' </summary>
  Private Sub UpdateOnboardState(ByRef mtxBoard(,) As Stone, ByRef nowStone As Stone)
    Dim lstAge As New List(Of Stone) '今回アゲた石
    Dim nCntAge As Integer = 0  '今回アゲた石数
    Dim nowBoardStone As Stone '着手対象の碁盤の石
    Dim mtxCheck(,) As Boolean

    Select Case nowStone.MoveType
      Case StoneMoveType.PASS
        m_ptKouPos = New Point(0, 0)
        Exit Sub
      Case StoneMoveType.PLACE
        mtxBoard(nowStone.Cord.X, nowStone.Cord.Y) = nowStone
        Exit Sub
      Case StoneMoveType.MOVE
        ' No Exit here, so MOVE falls through to the capture checks below.
        mtxBoard(nowStone.Cord.X, nowStone.Cord.Y) = nowStone
    End Select

    '１．周囲に上げられる石はあるか？
    For Each nX As Integer In New Integer() {nowStone.Cord.X - 1, nowStone.Cord.X + 1}
      'まず、左右の石の存在をチェック
      If nX < 1 Or nX > m_nSZ Then Continue For
      nowBoardStone = mtxBoard(nX, nowStone.Cord.Y)
      If Not nowBoardStone Is Nothing Then
        If Not nowBoardStone.Color = nowStone.Color Then
          '相手の色の場合、呼吸点が存在するかどうか確認
          '生きていれば、なにもしない
          '死んでいれば、上げる
          mtxCheck = New Boolean(19, 19) {}
          ' The visited table and group list must be cleared before each StoneList call, or stones
          ' from the previous neighbour's group would be mixed in.
          ClearTable(mtxCheck, lstAge)
          StoneList(mtxBoard, mtxCheck, nowBoardStone, lstAge)   '呼吸点の有無を確認するための石列を抽出
          If Not Hasdame(mtxBoard, lstAge) Then    '石列に呼吸点がなければ
            For Each beAge As Stone In lstAge
              beAge.State = StoneState.AGEHAMA
              nCntAge += 1
              ' Removed stones are marked AGEHAMA on the shared list clones, which IsOnboard and
              ' IsSuicide later read. The ko point ends at the last removed stone's point.
              m_ptKouPos = New Point(beAge.Cord.X, beAge.Cord.Y)
              m_nAgehama(beAge.Color) += 1
              mtxBoard(beAge.Cord.X, beAge.Cord.Y) = Nothing     'アゲハマを碁盤から消す（アゲハマを上げる）
            Next
          End If
        End If
      End If
    Next
    '１．の後半----------------------------------
    For Each nY As Integer In New Integer() {nowStone.Cord.Y - 1, nowStone.Cord.Y + 1}
      If nY < 1 Or nY > m_nSZ Then Continue For
      ' Same capture check as above for the vertical neighbours; nCntAge keeps counting across
      ' both directions.
      nowBoardStone = mtxBoard(nowStone.Cord.X, nY)
      If Not nowBoardStone Is Nothing Then
        If Not nowBoardStone.Color = nowStone.Color Then
          '相手の色の場合、呼吸点が存在するかどうか確認
          '生きていれば、なにもしない
          '死んでいれば、上げる
          mtxCheck = New Boolean(19, 19) {}
          ClearTable(mtxCheck, lstAge)
          StoneList(mtxBoard, mtxCheck, nowBoardStone, lstAge)   '呼吸点の有無を確認するための石列を抽出
          If Not Hasdame(mtxBoard, lstAge) Then    '石列に呼吸点がなければ
            For Each beAge As Stone In lstAge
              beAge.State = StoneState.AGEHAMA
              nCntAge += 1
              m_ptKouPos = New Point(beAge.Cord.X, beAge.Cord.Y)
              m_nAgehama(beAge.Color) += 1
              mtxBoard(beAge.Cord.X, beAge.Cord.Y) = Nothing     'アゲハマを碁盤から消す（アゲハマを上げる）
            Next
          End If
        End If
      End If
    Next

    '２．自身が生きているか確認
    If nCntAge = 1 Then
      '自殺手ではなかった一手許りあげたので、
      '捨て石先取の理により、自身の石列に呼吸点があるか確かめます

      For Each nX As Integer In New Integer() {nowStone.Cord.X - 1, nowStone.Cord.X + 1}
        'まず、左右の石の存在をチェック
        If nX < 1 Or nX > m_nSZ Then Continue For
        ' A same-colored neighbour means the played stone is part of a larger group, so the ko
        ' point is cleared.
        nowBoardStone = mtxBoard(nX, nowStone.Cord.Y)
        If Not nowBoardStone Is Nothing Then
          '存在すれば
          If nowBoardStone.Color = nowStone.Color Then
            '同じ色の場合、今上げて出来た呼吸点に打つことになるので、コウ
            m_ptKouPos = New Point(0, 0)
            Exit Sub
          End If
        End If
      Next
      '２．の後半----------------------------------
      For Each nY As Integer In New Integer() {nowStone.Cord.Y - 1, nowStone.Cord.Y + 1}
        If nY < 1 Or nY > m_nSZ Then Continue For
        nowBoardStone = mtxBoard(nowStone.Cord.X, nY)
        If Not nowBoardStone Is Nothing Then
          '存在すれば
          If nowBoardStone.Color = nowStone.Color Then
            '同じ色の場合、今上げて出来た呼吸点に打つことになるので、コウ
            m_ptKouPos = New Point(0, 0)
            Exit Sub
          End If
        End If
      Next
    Else
      '自殺手を含む小数の石をあげた場合、一手で何手分チャラにしたので、コウではない
      m_ptKouPos = New Point(0, 0)
    End If
  End Sub
#End Region

#Region "Logic Test"
  ''' <summary>
  ''' Rejects only the stored ko point and moves that IsSuicide reports, using the color from
  ''' GetNextColor.
  ''' </summary>
  Public Function IsMovable(ByVal cord As Point) As Boolean
    Dim nowStone As Stone = New Stone(cord.X, cord.Y, StoneMoveType.MOVE, GetNextColor(), StoneState.ONBOARD, 0, "", "")
    If IsKou(cord) Then   '着手禁止点ならば
      Return False
    End If
    '自殺手チェック
    nowStone = New Stone(cord.X, cord.Y, StoneMoveType.MOVE, GetNextColor(), StoneState.ONBOARD, 0, "", "")
    If IsSuicide(nowStone) Then   '自殺手ならば
      Return False
    End If
    Return True
  End Function
#End Region

#Region "Logic of Goban"
  ''' <summary>
  ''' Board sizes other than 9 and 13 fall back to the 19 table. Each table is indexed as (stone
  ''' count, stone index), as Init reads it.
  ''' </summary>
  Public Function GetStarArray() As Point(,)
    Dim aryStarPoints(,) As Point
    Select Case m_nSZ
      Case 9
        aryStarPoints = Me.m_aryStar9
      Case 13
        aryStarPoints = Me.m_aryStar13
      Case 19
        aryStarPoints = Me.m_aryStar19
      Case Else
        aryStarPoints = Me.m_aryStar19
    End Select
    Return aryStarPoints
  End Function

  Public Function IsOnboard(ByVal pt As Point) As Boolean
    Dim bFound As Boolean = False
    Dim stone As Stone

    ' Looks only at the replayed part of the list, and only at stones still marked on the board
    ' after the last replay.
    For i As Integer = 0 To m_nShowCnt - 1
      stone = m_lstTESU(i)
      If stone.Cord.Equals(pt) AndAlso stone.IsOnboard Then
        bFound = True
        Exit For
      End If
    Next

    Return bFound
  End Function

  Public Function GetStone(ByVal pt As Point) As Stone
    Dim stone As Stone

    ' Scans backwards so the latest stone at that point is returned, even if it was later removed,
    ' since State is not checked here.
    For i As Integer = m_nShowCnt - 1 To 0 Step -1
      stone = m_lstTESU(i)
      If stone.Cord.Equals(pt) Then
        Return stone
      End If
    Next
    Return Nothing
  End Function

  Public Function IsHandicapeStone(ByVal st As Stone) As Boolean
    ' Compares by point against the first m_nHA entries, which Init and UpdateTesu keep as the
    ' placed stones.
    For i As Integer = 0 To m_nHA - 1
      If m_lstTESU(i).Cord.Equals(st.Cord) Then
        Return True
      End If
    Next
    Return False
  End Function

  Public Sub DoRemove(ByVal st As Stone)
    Dim elementTree As Library.Data.Tree.TreeElement
    Dim elementChild As Library.Data.Tree.TreeElement
    Dim stone As Stone

    ' Searches every element under the root by UID. The first match's children are moved up to its
    ' parent before the element is removed, so later moves stay in the tree.
    For Each elementTree In m_Root.AllChildElements
      stone = elementTree.Value
      If stone.UID.Equals(st.UID) Then
        For Each elementChild In elementTree.ChildElements
          elementChild.MoveTo(elementTree.Parent)
        Next

        ' If the removed element was current, the current element falls back to its parent, or to
        ' the root for a top element, so it never points at a detached node.
        stone = m_curElement.Value          'CurrentPositionの補正
        If stone.UID.Equals(st.UID) Then
          If m_curElement.IsTop Then
            m_curElement = m_Root
          Else
            m_curElement = m_curElement.Parent
          End If
        End If

        If elementTree.IsTop Then
          m_Root.RemoveChild(elementTree)
        Else
          elementTree.Parent.RemoveChild(elementTree)
        End If
        Exit For
      End If
    Next
    UpdateTesu()
  End Sub

  Public Sub DoChangeColor(ByVal st As Stone)
    Dim elementTree As Library.Data.Tree.TreeElement
    Dim stone As Stone

    ' Flips the color on the tree's own stone, not on a list clone, so the rebuild below picks up
    ' the change.
    For Each elementTree In m_Root.AllChildElements
      stone = elementTree.Value
      If stone.UID.Equals(st.UID) Then
        If stone.Color = StoneColor.BLACK Then
          stone.Color = StoneColor.WHITE
        Else
          stone.Color = StoneColor.BLACK
        End If
        Exit For
      End If
    Next
    UpdateTesu()
  End Sub

  Public Sub DoMove(ByVal st As Stone)
    ' Adds the stone as a new child of the current element. Any existing children remain as
    ' sibling variations, and the new element becomes current.
    Dim newElement As New Library.Data.Tree.TreeElement(st)
    m_curElement.Add(newElement)
    m_curElement = newElement
    UpdateTesu()
  End Sub

  Public Sub DoPlace(ByVal st As Stone)
    ' Placing and passing share DoMove; only the stone's MoveType changes how UpdateOnboardState
    ' replays it.
    DoMove(st)
  End Sub

  Public Sub DoPass(ByVal st As Stone)
    DoMove(st)
  End Sub

  Public Sub DoBack(ByVal color As StoneColor)
    Dim elementOld As Library.Data.Tree.TreeElement
    Dim stone As Stone
    Dim strBackUID As String

    strBackUID = String.Empty
    ' Searches from the newest replayed entry down to index m_nHA for the latest non-placed stone
    ' of the given color. With nothing found, only the rebuild runs.
    For i As Integer = m_nShowCnt - 1 To m_nHA Step -1
      stone = m_lstTESU(i)
      If stone.MoveType <> StoneMoveType.PLACE Then
        If stone.Color = color Then
          strBackUID = stone.UID
          Exit For
        End If
      End If
    Next

    If Not strBackUID.Equals(String.Empty) Then
      ' Makes that stone current, then detaches it from its parent, which becomes current.
      MoveTo(strBackUID)
      elementOld = m_curElement
      m_curElement = m_curElement.Parent
      m_curElement.RemoveChild(elementOld)
    End If
    UpdateTesu()
  End Sub

  Public Sub DoNavi(ByVal nNaviType As NaviType)
    Dim stone As Stone
    Dim navito As Integer = 0

    ' Computes a target shown count, clamped between m_nHA and the list length. For example, a
    ' count of 15 with m_nHA 0 and MOVE_PREVIOUS10 gives 5, so entry 4 becomes current.
    Select Case nNaviType
      Case NaviType.MOVE_START
        navito = m_nHA
      Case NaviType.MOVE_PREVIOUS10
        navito = Math.Max(m_nHA, m_nShowCnt - 10)
      Case NaviType.MOVE_PREVIOUS
        navito = Math.Max(m_nHA, m_nShowCnt - 1)
      Case NaviType.MOVE_NEXT
        navito = Math.Min(m_nShowCnt + 1, m_lstTESU.Count)
      Case NaviType.MOVE_NEXT10
        navito = Math.Min(m_nShowCnt + 10, m_lstTESU.Count)
      Case NaviType.MOVE_END
        navito = m_lstTESU.Count
      Case Else
        ' Sibling moves change the current element within its parent's children without using a
        ' target count.
        Dim elementVisitor As New Library.Data.Tree.TreeElementVisitor(m_curElement)
        Select Case nNaviType
          Case NaviType.MOVE_UP     '兄弟
            elementVisitor.MovePreviousSibling()
            m_curElement = elementVisitor.CurrentElement
          Case NaviType.MOVE_DOWN   '弟
            elementVisitor.MoveNextSibling()
            m_curElement = elementVisitor.CurrentElement
        End Select
        UpdateTesu()
        Exit Sub
    End Select

    ' A target of 0 can only occur when m_nHA is 0, and it returns to the root. Forward steps
    ' follow the list, which after a rebuild continues along first children from the new position.
    If navito > 0 Then
      stone = m_lstTESU(navito - 1)
      MoveTo(stone.UID)
    Else
      m_curElement = m_Root
    End If
    UpdateTesu()
  End Sub

  Public Sub DoNaviTo(ByVal strUID As String)
    Dim elementTree As Library.Data.Tree.TreeElement
    Dim stone As Stone

    ' An unknown UID leaves the current element unchanged, but the list is still rebuilt.
    For Each elementTree In m_Root.AllChildElements
      stone = elementTree.Value
      If stone.UID.Equals(strUID) Then
        m_curElement = elementTree
        Exit For
      End If
    Next
    UpdateTesu()
  End Sub

  Public Function HasUp() As Boolean
    Dim elementVisitor As Library.Data.Tree.TreeElementVisitor
    Dim bRtn As Boolean

    elementVisitor = New Library.Data.Tree.TreeElementVisitor(m_curElement)
    bRtn = False

    ' A top element reports no siblings here, whatever the visitor would say.
    If Not elementVisitor.IsTop Then
      bRtn = elementVisitor.HasPreviousSibling
    End If
    Return bRtn
  End Function

  Public Function HasDown() As Boolean
    Dim elementVisitor As Library.Data.Tree.TreeElementVisitor
    Dim bRtn As Boolean

    elementVisitor = New Library.Data.Tree.TreeElementVisitor(m_curElement)
    bRtn = False

    If Not elementVisitor.IsTop Then
      bRtn = elementVisitor.HasNextSibling
    End If
    Return bRtn
  End Function

  ''' <summary>
  ''' Linear search by UID that only repoints m_curElement; callers must run UpdateTesu afterwards.
  ''' </summary>
  Private Sub MoveTo(ByVal strUID As String)
    Dim elementTree As Library.Data.Tree.TreeElement
    Dim stone As Stone

    For Each elementTree In m_Root.AllChildElements
      stone = elementTree.Value
      If stone.UID.Equals(strUID) Then
        m_curElement = elementTree
        Exit For
      End If
    Next
  End Sub

  Public Function GetChidren() As List(Of Stone)
    Dim stone As Stone
    Dim nSeq As Integer
    Dim lstStones As New List(Of Stone)

    Dim elementVisitor As New Library.Data.Tree.TreeElementVisitor(m_curElement)
    nSeq = 0
    ' Labels non-placed children in order: A..Z for the first 26, then a, b and so on. Placed
    ' children get no label and use no letter, e.g. [MOVE, PLACE, MOVE] gives A, none, B.
    If elementVisitor.CurrentElement.ChildCount > 0 Then
      elementVisitor.MoveToFirstChild()
      Do
        stone = elementVisitor.CurrentElement.Value
        stone = stone.Clone
        If stone.MoveType <> StoneMoveType.PLACE Then
          '碁で連続してPlace(置石)はないはずであり、フォローする気なので、maxは２６石まで
          If nSeq < 26 Then
            stone.SEQ = Chr(Asc("A") + nSeq)
          Else
            stone.SEQ = Chr(Asc("a") + nSeq - 26)
          End If
          nSeq += 1
        End If
        lstStones.Add(stone)
        If Not elementVisitor.HasNextSibling Then Exit Do
        elementVisitor.MoveNextSibling()
      Loop
    End If

    Return lstStones
  End Function

  Public Function GetNextColor() As StoneColor
    Dim stone As Stone

    '手元の手順をみて直前の着手の反対が次の色
    For i As Integer = m_nShowCnt - 1 To 0 Step -1
      stone = m_lstTESU(i)
      If stone.MoveType <> StoneMoveType.PLACE Then
        Return IIf(stone.Color = StoneColor.BLACK, StoneColor.WHITE, StoneColor.BLACK)
      End If
    Next

    Return IIf(m_nHA > 0, StoneColor.WHITE, StoneColor.BLACK)
  End Function

  Public Function GetNowColor() As StoneColor
    Dim nextColor As StoneColor

    nextColor = GetNextColor()
    ' The color that just played, as the opposite of GetNextColor.
    Return IIf(nextColor = StoneColor.BLACK, StoneColor.WHITE, StoneColor.BLACK)
  End Function

  Public Function IsKou(ByVal cord As Point) As Boolean
    ' Compares against the point saved by the last replay; (0,0) matches no real point.
    Return m_ptKouPos.Equals(cord)
  End Function

  Public Function IsSuicide(ByVal nowStone As Stone) As Boolean
    Dim boardTmp(,) As Stone
    Dim checkTmp(,) As Boolean
    Dim listTmp As List(Of Stone)

    boardTmp = New Stone(19, 19) {}
    checkTmp = New Boolean(19, 19) {}
    listTmp = New List(Of Stone)

    '０．作業用の碁盤を作る
    LogGoban(m_mtxBoard)
    ' Builds a scratch board from the replayed stones still on the board, so m_mtxBoard itself is
    ' never changed by the test.
    For nCnt As Integer = 0 To m_nShowCnt - 1
      Dim st As Stone = m_lstTESU(nCnt)
      If st IsNot Nothing AndAlso st.IsOnboard Then
        boardTmp(st.Cord.X, st.Cord.Y) = st
      End If
    Next
    '自分の手を作業用の碁盤に反映
    LogGoban(boardTmp)
    boardTmp(nowStone.Cord.X, nowStone.Cord.Y) = nowStone

    '１．検査用の石列を調べる
    ClearTable(checkTmp, listTmp)
    StoneList(boardTmp, checkTmp, nowStone, listTmp)
    LogList(listTmp)
    '検査した石列に呼吸点があれば、自殺手ではない
    If Hasdame(boardTmp, listTmp) Then    '石列に呼吸点があれば
      Return False
    End If

    ' With no empty point, the move is still allowed if it leaves a neighbouring opposing group
    ' without an empty point, since that group would be removed.
    For Each nX As Integer In New Integer() {nowStone.Cord.X - 1, nowStone.Cord.X + 1}
      'まず、左右の石の存在をチェック
      If nX < 1 Or nX > m_nSZ Then Continue For
      Dim nowBoardStone As Stone = boardTmp(nX, nowStone.Cord.Y)
      If Not nowBoardStone Is Nothing Then
        '左右に隣接する異なる色の石(nowSteno)があった場合（着手したら取れる可能性がある）
        If Not nowBoardStone.Color = nowStone.Color Then
          '相手の色の場合、呼吸点が存在するかどうか確認
          '生きていれば、なにもしない
          '死んでいれば、上げる
          ClearTable(checkTmp, listTmp)
          StoneList(boardTmp, checkTmp, nowBoardStone, listTmp)   '呼吸点の有無を確認するための石列を抽出
          LogList(listTmp)
          If (Not Hasdame(boardTmp, listTmp)) Then ' 石列に呼吸点がなければ
            Return False
          End If
        End If
      End If
    Next
    '--------------------------------------------
    For Each nY As Integer In New Integer() {nowStone.Cord.Y - 1, nowStone.Cord.Y + 1}
      'まず、上下の石の存在をチェック
      If nY < 1 Or nY > m_nSZ Then Continue For
      Dim nowBoardStone As Stone = boardTmp(nowStone.Cord.X, nY)
      If Not nowBoardStone Is Nothing Then
        '上下に隣接する異なる色の石(nowSteno)があった場合（着手したら取れる可能性がある）
        If Not nowBoardStone.Color = nowStone.Color Then
          '相手の色の場合、呼吸点が存在するかどうか確認
          '生きていれば、なにもしない
          '死んでいれば、上げる
          ClearTable(checkTmp, listTmp)
          StoneList(boardTmp, checkTmp, nowBoardStone, listTmp)   '呼吸点の有無を確認するための石列を抽出
          LogList(listTmp)
          If (Not Hasdame(boardTmp, listTmp)) Then ' 石列に呼吸点がなければ
            Return False
          End If
        End If
      End If
    Next

    ' No empty point for the candidate's group and no capture, so the move is reported as suicide.
    Return True

  End Function


#End Region

#Region "Logic of Stones"

  Public Sub LogList(ByRef lstStone As List(Of Stone))
  End Sub

  Public Sub LogGoban(ByRef mtxBoard(,) As Stone)
  End Sub

  ''' <summary>
  ''' Recursive flood fill: adds the stone, marks its point visited, and recurses into orthogonal
  ''' neighbours of the same color within 1..m_nSZ. The caller must clear mtxCheck first
  ''' (ClearTable) so each stone is collected once.
  ''' </summary>
  Public Sub StoneList(ByRef mtxBoard(,) As Stone, ByRef mtxCheck(,) As Boolean, ByRef nowStone As Stone, ByRef lstStone As List(Of Stone))
    Dim stoneCheck As Stone
    Dim nX, nY As Integer

    lstStone.Add(nowStone)
    mtxCheck(nowStone.Cord.X, nowStone.Cord.Y) = True
    '-------------------------------------------------
    '水平方向に走査する
    '-------------------------------------------------
    For Each nX In New Integer() {nowStone.Cord.X - 1, nowStone.Cord.X + 1}
      'まず、上下左右の石の存在を取得
      If nX < 1 Or nX > m_nSZ Then Continue For ' 碁盤の左右端チェック

      If mtxCheck(nX, nowStone.Cord.Y) Then '調査用マトリクスを参照，調査済みであれば続ける
        Continue For
      End If

      stoneCheck = mtxBoard(nX, nowStone.Cord.Y)  '調査対象の隣の石を取得、未調査ならば続ける
      If Not stoneCheck Is Nothing Then           '石が存在すれば
        If stoneCheck.Color = nowStone.Color Then   '同じ色であれば
          StoneList(mtxBoard, mtxCheck, stoneCheck, lstStone)    '石列の取得
        End If
      End If
    Next
    '-------------------------------------------------
    '垂直方向に走査する
    '-------------------------------------------------
    For Each nY In New Integer() {nowStone.Cord.Y - 1, nowStone.Cord.Y + 1}
      'まず、上下左右の石の存在を取得
      If nY < 1 Or nY > m_nSZ Then Continue For ' 碁盤の上下端チェック

      If mtxCheck(nowStone.Cord.X, nY) Then '調査用マトリクスを参照，調査済みであれば続ける
        Continue For
      End If

      stoneCheck = mtxBoard(nowStone.Cord.X, nY)      '調査対象の隣の石を取得、未調査ならば続ける
      If Not stoneCheck Is Nothing Then           '石が存在すれば
        If stoneCheck.Color = nowStone.Color Then   '同じ色であれば
          StoneList(mtxBoard, mtxCheck, stoneCheck, lstStone)    '石列の取得
        End If
      End If
    Next

  End Sub

  Public Sub ClearTable(ByRef mtxCheck(,) As Boolean, ByRef lstStone As List(Of Stone))
    ' Resets cells 1..19 and empties the list, preparing both for a fresh StoneList call.
    For i As Integer = 1 To 19
      For j As Integer = 1 To 19
        mtxCheck(i, j) = False
      Next
    Next
    lstStone.Clear()
  End Sub

  ''' <summary>
  ''' A group has an empty point if any single member does; an empty list returns False.
  ''' </summary>
  Public Function Hasdame(ByRef mtxBoard(,) As Stone, ByVal lstStone As List(Of Stone))
    '渡された石列の中の１つでも空きマスに隣接していればTrue
    For Each stone As Stone In lstStone
      If Hasdame(mtxBoard, stone) Then
        Return True
      End If
    Next
    Return False
  End Function

  ''' <summary>
  ''' Checks the four orthogonal neighbours, skipping points outside 1..m_nSZ, and returns True on
  ''' the first empty cell.
  ''' </summary>
  Public Function Hasdame(ByRef mtxBoard(,) As Stone, ByRef nowStone As Stone)
    Dim stone As Stone
    Dim nX, nY As Integer

    '-------------------------------------------------
    '水平方向に走査する
    '-------------------------------------------------
    For Each nX In New Integer() {nowStone.Cord.X - 1, nowStone.Cord.X + 1}
      'まず、上下左右の石の存在を取得
      If nX < 1 Or nX > m_nSZ Then Continue For ' 碁盤の左右端チェック
      stone = mtxBoard(nX, nowStone.Cord.Y)
      If stone Is Nothing Then   '空きマスに隣接していればTrue
        Return True
      End If
    Next
    '-------------------------------------------------
    '垂直方向に走査する
    '-------------------------------------------------
    For Each nY In New Integer() {nowStone.Cord.Y - 1, nowStone.Cord.Y + 1}
      'まず、上下左右の石の存在を取得
      If nY < 1 Or nY > m_nSZ Then Continue For ' 碁盤の上下端チェック
      stone = mtxBoard(nowStone.Cord.X, nY)
      If stone Is Nothing Then   '空きマスに隣接していればTrue
        Return True
      End If
    Next

    Return False
  End Function

#End Region

End Class
