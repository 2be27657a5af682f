''' <summary>
''' Magnetic-stripe reading options, filled from the MSR format file by LoadMSRFormat.
''' </summary>
Public Class clsMSR
    Private m_blnTrack1 As Boolean
    Private m_blnTrack2 As Boolean
    Private m_blnTrack3 As Boolean

    Private m_blnIsAddCR As Boolean
    Private m_blnIsRemoveLeadSen As Boolean
    Private m_blnIsRemoveEndSen As Boolean
    Private m_blnIsReadCardNumOnly As Boolean
    Private m_blnIsRemoveBIN As Boolean
    Private m_blnIsAddSTX As Boolean
    Private m_blnIsAddETX As Boolean
    Private m_blnIsMsgSingle As Boolean

    ''' <summary>
    ''' Every argument is a positional Boolean, so swapping two of them still compiles. This order
    ''' also differs from the flag order in the file line read by LoadMSRFormat.
    ''' </summary>
    Public Sub New(ByVal track1 As Boolean, ByVal track2 As Boolean, ByVal track3 As Boolean, ByVal IsAddCr As Boolean, ByVal IsRemoveLeadSen As Boolean, ByVal IsRemoveEndSen As Boolean, ByVal IsReadCardNumOnly As Boolean, ByVal IsRemoveBIN As Boolean, ByVal IsAddSTX As Boolean, ByVal IsAddETX As Boolean, ByVal IsMsgSingle As Boolean)
        m_blnTrack1 = track1
        m_blnTrack2 = track2
        m_blnTrack3 = track3
        m_blnIsAddCR = IsAddCr
        m_blnIsRemoveLeadSen = IsRemoveLeadSen
        m_blnIsRemoveEndSen = IsRemoveEndSen
        m_blnIsReadCardNumOnly = IsReadCardNumOnly
        m_blnIsRemoveBIN = IsRemoveBIN
        m_blnIsAddSTX = IsAddSTX
        m_blnIsAddETX = IsAddETX
        m_blnIsMsgSingle = IsMsgSingle
    End Sub

    ''' <summary>
    ''' Only the track flags are set; every other option stays False.
    ''' </summary>
    Public Sub New(ByVal track1 As Boolean, ByVal track2 As Boolean, ByVal track3 As Boolean)
        m_blnTrack1 = track1
        m_blnTrack2 = track2
        m_blnTrack3 = track3
    End Sub

    ''' <summary>
    ''' All three track flags stay False here, as do IsAddSTX, IsAddETX and IsMsgSingle.
    ''' </summary>
    Public Sub New(ByVal IsAddCr As Boolean, ByVal IsRemoveLeadSen As Boolean, ByVal IsRemoveEndSen As Boolean, ByVal IsReadCardNumOnly As Boolean, ByVal IsRemoveBIN As Boolean)
        m_blnIsAddCR = IsAddCr
        m_blnIsRemoveLeadSen = IsRemoveLeadSen
        m_blnIsRemoveEndSen = IsRemoveEndSen
        m_blnIsReadCardNumOnly = IsReadCardNumOnly
        m_blnIsRemoveBIN = IsRemoveBIN
    End Sub

    ''' <summary>
    ''' All three tracks are enabled, CR is added, sentinels and BIN are removed, and full data is
    ''' read. IsAddSTX, IsAddETX and IsMsgSingle stay False. LoadMSRFormat depends on these when its
    ''' file is short.
    ''' </summary>
    Public Sub New()
        m_blnTrack1 = True
        m_blnTrack2 = True
        m_blnTrack3 = True
        m_blnIsAddCR = True
        m_blnIsRemoveLeadSen = True
        m_blnIsRemoveEndSen = True
        m_blnIsReadCardNumOnly = False
        m_blnIsRemoveBIN = True
    End Sub

    Public Property IsTrack1 As Boolean
        Get
            Return m_blnTrack1
        End Get
        Set(value As Boolean)
            m_blnTrack1 = value
        End Set
    End Property

    Public Property IsTrack2 As Boolean
        Get
            Return m_blnTrack2
        End Get
        Set(value As Boolean)
            m_blnTrack2 = value
        End Set
    End Property

    Public Property IsTrack3 As Boolean
        Get
            Return m_blnTrack3
        End Get
        Set(value As Boolean)
            m_blnTrack3 = value
        End Set
    End Property

    Public Property IsAddCR As Boolean
        Get
            Return m_blnIsAddCR
        End Get
        Set(value As Boolean)
            m_blnIsAddCR = value
        End Set
    End Property

    Public Property IsRemoveLeadSen As Boolean
        Get
            Return m_blnIsRemoveLeadSen
        End Get
        Set(value As Boolean)
            m_blnIsRemoveLeadSen = value
        End Set
    End Property

    Public Property IsRemoveEndSen As Boolean
        Get
            Return m_blnIsRemoveEndSen
        End Get
        Set(value As Boolean)
            m_blnIsRemoveEndSen = value
        End Set
    End Property

    Public Property IsReadCardNumOnly As Boolean
        Get
            Return m_blnIsReadCardNumOnly
        End Get
        Set(value As Boolean)
            m_blnIsReadCardNumOnly = value
        End Set
    End Property

    Public Property IsRemoveBIN As Boolean
        Get
            Return m_blnIsRemoveBIN
        End Get
        Set(value As Boolean)
            m_blnIsRemoveBIN = value
        End Set
    End Property

    Public Property IsAddSTX As Boolean
        Get
            Return m_blnIsAddSTX
        End Get
        Set(value As Boolean)
            m_blnIsAddSTX = value
        End Set
    End Property

    Public Property IsAddETX As Boolean
        Get
            Return m_blnIsAddETX
        End Get
        Set(value As Boolean)
            m_blnIsAddETX = value
        End Set
    End Property

    Public Property IsMsgSingle As Boolean
        Get
            Return m_blnIsMsgSingle
        End Get
        Set(value As Boolean)
            m_blnIsMsgSingle = value
        End Set
    End Property

End Class
