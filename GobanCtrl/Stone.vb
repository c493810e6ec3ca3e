''' <summary>
''' Holds one stone or move of a game record: its colour, board point, move type (move, pass or
''' setup placement), state, remaining time and a dead-area flag. Each new stone gets a fresh GUID
''' string as its UID. Clone keeps that UID, so a clone and its source count as equal under the
''' typed Equals overload.
''' </summary>
Public Class Stone
    Implements ICloneable
    ''' <summary>
    ''' Set only by the constructors; the read-only UID property exposes it.
    ''' </summary>
    Private m_strUID As String    ' serial number
    Private m_strSEQ As String    ' sequence number in kifu
    Private m_nColor As StoneColor
    Private m_nState As StoneState
    Private m_nMoveType As StoneMoveType
    ''' <summary>
    ''' (0,0) marks a pass or a stone with no point; IsOnboard treats it as off the board.
    ''' </summary>
    Private m_ptCord As Point
    ''' <summary>
    ''' Remaining time as read from BL/WL; KifuFile rejects stones whose value is negative.
    ''' </summary>
    Private m_nTimeLeft As Integer
    Private m_nCheck As Integer
    Private m_bAreaDead As Boolean
    ' serial number
    Public ReadOnly Property UID() As String
        Get
            Return m_strUID
        End Get
    End Property
    ' sequence number in kifu
    Public Property SEQ() As String
        Get
            Return m_strSEQ
        End Get
        Set(ByVal value As String)
            m_strSEQ = value
        End Set
    End Property
    Public Property Cord() As Point
        Get
            Return m_ptCord
        End Get
        Set(ByVal value As Point)
            m_ptCord = value
        End Set
    End Property
    Public Property State() As StoneState
        Get
            Return m_nState
        End Get
        Set(ByVal value As StoneState)
            m_nState = value
        End Set
    End Property
    Public Property MoveType() As StoneMoveType
        Get
            Return m_nMoveType
        End Get
        Set(ByVal value As StoneMoveType)
            m_nMoveType = value
        End Set
    End Property

    Public Property Color() As StoneColor
        Get
            Return m_nColor
        End Get
        Set(ByVal value As StoneColor)
            m_nColor = value
        End Set
    End Property
    Public Property TimeLeft() As Integer
        Get
            Return m_nTimeLeft
        End Get
        Set(ByVal value As Integer)
            m_nTimeLeft = value
        End Set
    End Property
    Public Property AreaDead() As Boolean
        Get
            Return m_bAreaDead
        End Get
        Set(ByVal value As Boolean)
            m_bAreaDead = value
        End Set
    End Property

    ''' <summary>
    ''' True only when both coordinates are positive and the state is ONBOARD, so a pass at (0,0)
    ''' never counts as on the board.
    ''' </summary>
    Public Function IsOnboard() As Boolean
        Dim ret As Boolean = False
        If m_ptCord.X > 0 And m_ptCord.Y > 0 And m_nState = StoneState.ONBOARD Then
            ret = True
        End If
        Return (ret)
    End Function

    ''' <summary>
    ''' Defaults to a black PASS at (0,0) with state ONBOARD and time 0.
    ''' </summary>
    Sub New()
        m_strUID = System.Guid.NewGuid().ToString()
        m_strSEQ = ""
        m_ptCord.X = 0
        m_ptCord.Y = 0
        m_nMoveType = StoneMoveType.PASS
        m_nColor = StoneColor.BLACK
        m_nState = StoneState.ONBOARD
        m_nTimeLeft = 0
        m_nCheck = 0
        m_bAreaDead = False
    End Sub
    Sub New(ByVal X As Integer, ByVal Y As Integer, ByVal nType As StoneMoveType, ByVal nColor As StoneColor, ByVal nState As StoneState, Optional ByVal nTimeLeft As Integer = 0, Optional ByVal strUID As String = "", Optional ByVal strSEQ As String = "")
        ' An empty strUID makes a new GUID; any other value is kept, so a caller can rebuild a
        ' stone with a known identity.
        If strUID.Equals(String.Empty) Then
            m_strUID = System.Guid.NewGuid().ToString()
        Else
            m_strUID = strUID
        End If
        m_ptCord.X = X
        m_ptCord.Y = Y
        m_nMoveType = nType
        m_nColor = nColor
        m_nState = nState
        m_nTimeLeft = nTimeLeft
        m_strSEQ = strSEQ
        m_nCheck = 0
        m_bAreaDead = False
    End Sub
    ''' <summary>
    ''' Used by Clone. It copies each field except m_nCheck, which starts again at 0.
    ''' </summary>
    Private Sub New(ByVal st As Stone)
        m_strUID = st.UID ' serial will be retained on purpose
        m_strSEQ = st.SEQ ' serial will be retained on purpose
        m_ptCord.X = st.Cord.X
        m_ptCord.Y = st.Cord.Y
        m_nMoveType = st.MoveType
        m_nColor = st.Color
        m_nState = st.State
        m_nTimeLeft = st.TimeLeft
        m_bAreaDead = st.AreaDead
    End Sub

    ''' <summary>
    ''' Compares UID, state and colour only; coordinates, move type and time are ignored. It
    ''' overloads rather than overrides Object.Equals, so code holding the stone as Object, and
    ''' hash-based collections, still compare references.
    ''' </summary>
    Public Overloads Function Equals(ByRef st As Stone) As Boolean
        Return m_strUID.Equals(st.UID) And m_nState = st.m_nState And m_nColor = st.m_nColor
    End Function

    Public Function Clone() As Stone
        Return New Stone(Me)
    End Function
    ''' <summary>
    ''' Implements ICloneable by returning the same typed copy as Clone.
    ''' </summary>
    Private Function ICloneClone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
    ''' <summary>
    ''' A black move at (3,4) gives "MB(3,4)". Move types other than MOVE, PASS and PLACE print
    ''' "?".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim ret As String = ""
        Select Case m_nMoveType
            Case StoneMoveType.MOVE
                ret += "M"
            Case StoneMoveType.PASS
                ret += "P"
            Case StoneMoveType.PLACE
                ret += "A"
            Case Else
                ret += "?"
        End Select
        Select Case m_nColor
            Case StoneColor.BLACK
                ret += "B"
            Case StoneColor.WHITE
                ret += "W"
            Case Else
                ret += "?"
        End Select
        ret += "(" & m_ptCord.X & "," & m_ptCord.Y & ")"
        Return ret
    End Function
End Class
