Namespace Global.Library.Data.Tree

  ''' <summary>
  ''' 木構造の要素。値と親と子の並びを持つ。先頭の子が本譜、二番目以降の子が変化。
  ''' </summary>
  Public Class TreeElement

    Private m_Value As Object
    Private m_Parent As TreeElement
    ''' <summary>
    ''' The order of the list is meaningful: index 0 is the main line and later indexes are
    ''' variations.
    ''' </summary>
    Private m_lstChild As New List(Of TreeElement)

    Public Sub New(ByVal value As Object)
      m_Value = value
    End Sub

    Public ReadOnly Property Value() As Object
      Get
        Return m_Value
      End Get
    End Property

    Public ReadOnly Property Parent() As TreeElement
      Get
        Return m_Parent
      End Get
    End Property

    ''' <summary> 親のない要素(根)ならTrue </summary>
    Public ReadOnly Property IsTop() As Boolean
      Get
        ' An element detached by RemoveChild or RemoveAllChild also has no parent, so it reports
        ' True as well.
        Return m_Parent Is Nothing
      End Get
    End Property

    Public ReadOnly Property HasChild() As Boolean
      Get
        Return m_lstChild.Count > 0
      End Get
    End Property

    Public ReadOnly Property FirstChild() As TreeElement
      Get
        If m_lstChild.Count = 0 Then Return Nothing
        Return m_lstChild(0)
      End Get
    End Property

    Public ReadOnly Property ChildCount() As Integer
      Get
        Return m_lstChild.Count
      End Get
    End Property

    ''' <summary> 子の写し。列挙中に子を付け替えてもよい。 </summary>
    Public ReadOnly Property ChildElements() As TreeElement()
      Get
        ' A new array is made on each call, so callers that index it repeatedly pay for a copy
        ' each time.
        Return m_lstChild.ToArray()
      End Get
    End Property

    ''' <summary> 自身を除く全子孫(行きがけ順)の写し </summary>
    Public ReadOnly Property AllChildElements() As List(Of TreeElement)
      Get
        ' Recursive pre-order walk: each child is listed before its own descendants, and each
        ' level builds its own list.
        Dim lst As New List(Of TreeElement)
        For Each child As TreeElement In m_lstChild
          lst.Add(child)
          lst.AddRange(child.AllChildElements)
        Next
        Return lst
      End Get
    End Property

    ''' <summary> 末尾の子として加える(他の親からは外す) </summary>
    Public Sub Add(ByVal child As TreeElement)
      ' The child is detached from its old parent first, so it never sits in two child lists.
      ' Adding it again to the same parent moves it to the end, which turns a main line into the
      ' last variation.
      If child.m_Parent IsNot Nothing Then child.m_Parent.RemoveChild(child)
      child.m_Parent = Me
      m_lstChild.Add(child)
    End Sub

    Public Sub RemoveChild(ByVal child As TreeElement)
      ' An element that is not a child is ignored, and its parent link is left as it was.
      If m_lstChild.Remove(child) Then child.m_Parent = Nothing
    End Sub

    Public Sub RemoveAllChild()
      ' Only the direct links are cut. Each detached child keeps its own subtree.
      For Each child As TreeElement In m_lstChild
        child.m_Parent = Nothing
      Next
      m_lstChild.Clear()
    End Sub

    ''' <summary> 子孫ごと別の親の末尾の子へ移す </summary>
    Public Sub MoveTo(ByVal newParent As TreeElement)
      newParent.Add(Me)
    End Sub

    Friend Function IndexInParent() As Integer
      If m_Parent Is Nothing Then Return -1
      ' TreeElement does not override Equals, so IndexOf finds this exact instance by reference.
      ' The search is linear in the number of siblings.
      Return m_Parent.m_lstChild.IndexOf(Me)
    End Function

  End Class

End Namespace
