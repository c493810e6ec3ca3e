Namespace Global.Library.Data.Tree

  ''' <summary>
  ''' 木を辿るカーソル。移動先がなければその場にとどまる。
  ''' </summary>
  Public Class TreeElementVisitor

    ''' <summary>
    ''' Each Move method leaves this unchanged when there is no target, so a failed move is silent.
    ''' </summary>
    Private m_Current As TreeElement

    Public Sub New(ByVal element As TreeElement)
      m_Current = element
    End Sub

    Public ReadOnly Property CurrentElement() As TreeElement
      Get
        Return m_Current
      End Get
    End Property

    Public ReadOnly Property IsTop() As Boolean
      Get
        Return m_Current.IsTop
      End Get
    End Property

    Public ReadOnly Property HasPreviousSibling() As Boolean
      Get
        ' IndexInParent returns -1 for the root, so both the root and a first child report False.
        Return m_Current.IndexInParent() > 0
      End Get
    End Property

    Public ReadOnly Property HasNextSibling() As Boolean
      Get
        ' IsTop is checked first because Parent is Nothing at the root.
        Return Not m_Current.IsTop AndAlso m_Current.IndexInParent() < m_Current.Parent.ChildCount - 1
      End Get
    End Property

    Public Sub MoveToFirstChild()
      ' FirstChild is the main line, so stepping forward never enters a variation.
      If m_Current.HasChild Then m_Current = m_Current.FirstChild
    End Sub

    Public Sub MoveUp()
      If Not m_Current.IsTop Then m_Current = m_Current.Parent
    End Sub

    Public Sub MovePreviousSibling()
      ' Sibling moves index a fresh copy of the parent's child list.
      If HasPreviousSibling Then m_Current = m_Current.Parent.ChildElements(m_Current.IndexInParent() - 1)
    End Sub

    Public Sub MoveNextSibling()
      If HasNextSibling Then m_Current = m_Current.Parent.ChildElements(m_Current.IndexInParent() + 1)
    End Sub

  End Class

End Namespace
