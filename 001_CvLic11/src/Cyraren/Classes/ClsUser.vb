Namespace Cyraren.Classes

    ''' <summary>
    ''' Holds one user's identity, four integer margins, three Boolean flags and a string of
    ''' per-position permission characters that the default Autoriza property reads.
    ''' </summary>
    Public Class ClsUser

        Private m_Codigo As String
        Private m_Nome As String

        ''' <summary>
        ''' Margins are stored exactly as given, and no range is enforced here.
        ''' </summary>
        Private m_TopMargin As Integer
        Private m_BottomMargin As Integer
        Private m_LeftMargin As Integer
        Private m_RightMargin As Integer

        ''' <summary>
        ''' Each character is one permission, with position 1 the first; a "1" grants it, and any
        ''' other character or a missing position denies it.
        ''' </summary>
        Private m_propriedades As String
        Private m_Supervisor As Boolean
        Private m_Segunda As Boolean
        Private m_Terceira As Boolean

        ''' <summary>
        ''' Resets every field to empty, zero or False. Until this or the Propriedades setter runs,
        ''' m_propriedades is Nothing, and Autoriza would fail when it reads its Length.
        ''' </summary>
        Sub Init_Base()

            m_Codigo = ""
            m_Nome = ""
            m_TopMargin = 0
            m_BottomMargin = 0
            m_LeftMargin = 0
            m_RightMargin = 0
            m_Supervisor = False
            m_Segunda = False
            m_Terceira = False
            m_propriedades = ""

        End Sub

        Public Property Codigo() As String
            Get
                Codigo = m_Codigo
            End Get
            Set(ByVal value As String)
                m_Codigo = value
            End Set
        End Property

        Public Property Nome() As String
            Get
                Nome = m_Nome
            End Get
            Set(ByVal value As String)
                m_Nome = value
            End Set
        End Property

        Public Property TopMargin() As Integer
            Get
                TopMargin = m_TopMargin
            End Get
            Set(ByVal value As Integer)
                m_TopMargin = value
            End Set
        End Property

        Public Property RightMargin() As Integer
            Get
                RightMargin = m_RightMargin
            End Get
            Set(ByVal value As Integer)
                m_RightMargin = value
            End Set
        End Property

        Public Property LeftMargin() As Integer
            Get
                LeftMargin = m_LeftMargin
            End Get
            Set(ByVal value As Integer)
                m_LeftMargin = value
            End Set
        End Property

        Public Property BottomMargin() As Integer
            Get
                BottomMargin = m_BottomMargin
            End Get
            Set(ByVal value As Integer)
                m_BottomMargin = value
            End Set
        End Property

        Public Property Propriedades() As String
            Get
                Propriedades = m_propriedades
            End Get
            Set(ByVal value As String)
                m_propriedades = value
            End Set
        End Property

        Public Property Supervisor() As Boolean
            Get
                Supervisor = m_Supervisor
            End Get
            Set(ByVal value As Boolean)
                m_Supervisor = value
            End Set
        End Property

        Public Property Segunda() As Boolean
            Get
                Segunda = m_Segunda
            End Get
            Set(ByVal value As Boolean)
                m_Segunda = value
            End Set
        End Property

        Public Property Terceira() As Boolean
            Get
                Terceira = m_Terceira
            End Get
            Set(ByVal value As Boolean)
                m_Terceira = value
            End Set
        End Property

        ''' <summary>
        ''' This is the default property, so user(3) reads permission 3. Index is 1-based, and any
        ''' index past the end of the string returns False.
        ''' </summary>
        Default Public ReadOnly Property Autoriza(ByVal Index As Integer) As Boolean
            Get
                ' Only the upper bound is checked. Index must be at least 1, because 0 or below
                ' makes Substring raise ArgumentOutOfRangeException.
                If Index > m_propriedades.Length Then
                    Autoriza = False
                    Exit Property
                End If
                ' With "1011", Autoriza(2) reads "0" and gives False, and Autoriza(3) gives True.
                ' Autoriza(5) has already returned False above.
                Autoriza = m_propriedades.Substring(Index - 1, 1) = "1"
            End Get
        End Property

    End Class

End Namespace
