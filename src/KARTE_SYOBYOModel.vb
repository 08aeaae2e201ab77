''' <summary>
''' Holds one record of fourteen values as a mutable data object with no behavior beyond storage.
''' Each private field backs one public read/write property, and each getter returns its field
''' unchanged while each setter overwrites it without checks. A new instance starts with every text
''' field as String.Empty and both numeric fields as zero, so callers can read any property before
''' setting it without meeting Nothing.
''' </summary>
Public Class KARTE_SYOBYOModel
    Private _PTNO As String = String.Empty                  '患者番号
    ''' <summary>
    ''' Long rather than Integer, so values above 2,147,483,647 fit. Zero is the unset default and
    ''' cannot be told apart from a real zero.
    ''' </summary>
    Private _KARTENO As Long = 0                            'カルテＮＯ
    Private _SEQNO As Long = 0                              'シーケンスＮＯ
    Private _BYOTAIKBN As String = String.Empty             '病態区分
    Private _ICD10CD As String = String.Empty               'ICD10コード
    Private _SYOBYONAME As String = String.Empty            '傷病名
    Private _NYUINKEIKIKBN As String = String.Empty         '入院契機区分
    Private _IRYOSHIGENKBN As String = String.Empty         '医療資源を最も投入した病態
    ''' <summary>
    ''' Dates are kept as plain String, so no format or range is enforced here. An empty string is
    ''' the unset value, and any parsing is left to the caller.
    ''' </summary>
    Private _SHINDANDT As String = String.Empty             '診断日
    Private _TENKIDT As String = String.Empty               '転帰日
    Private _TENKIRIYU As String = String.Empty             '転帰理由
    Private _SHIKKANICD10CD As String = String.Empty        '付加コードICD10
    Private _SHIKKANCD As String = String.Empty             '失禁コード
    Private _DPCCD As String = String.Empty                 'DPCコード

    ''' <summary>
    ''' 患者番号
    ''' </summary>
    Public Property PTNO() As String
        Get
            Return _PTNO
        End Get
        Set(ByVal value As String)
            ' No validation or trimming is done. Assigning Nothing stores Nothing, so the
            ' String.Empty default only holds until a caller overwrites it.
            _PTNO = value
        End Set
    End Property

    ''' <summary>
    ''' カルテ番号
    ''' </summary>
    Public Property KARTENO() As Long
        Get
            Return _KARTENO
        End Get
        Set(ByVal value As Long)
            ' Any Long is accepted, including negatives and zero.
            _KARTENO = value
        End Set
    End Property

    ''' <summary>
    ''' シーケンスＮＯ
    ''' </summary>
    Public Property SEQNO() As Long
        Get
            Return _SEQNO
        End Get
        Set(ByVal value As Long)
            _SEQNO = value
        End Set
    End Property

    ''' <summary>
    ''' 病態区分
    ''' </summary>
    Public Property BYOTAIKBN() As String
        Get
            Return _BYOTAIKBN
        End Get
        Set(ByVal value As String)
            _BYOTAIKBN = value
        End Set
    End Property

    ''' <summary>
    ''' ICD10コード
    ''' </summary>
    Public Property ICD10CD() As String
        Get
            Return _ICD10CD
        End Get
        Set(ByVal value As String)
            _ICD10CD = value
        End Set
    End Property

    ''' <summary>
    ''' 傷病名
    ''' </summary>
    Public Property SYOBYONAME() As String
        Get
            Return _SYOBYONAME
        End Get
        Set(ByVal value As String)
            _SYOBYONAME = value
        End Set
    End Property

    ''' <summary>
    ''' 入院契機区分
    ''' </summary>
    Public Property NYUINKEIKIKBN() As String
        Get
            Return _NYUINKEIKIKBN
        End Get
        Set(ByVal value As String)
            _NYUINKEIKIKBN = value
        End Set
    End Property

    ''' <summary>
    ''' 医療資源を最も投入した病態
    ''' </summary>
    Public Property IRYOSHIGENKBN() As String
        Get
            Return _IRYOSHIGENKBN
        End Get
        Set(ByVal value As String)
            _IRYOSHIGENKBN = value
        End Set
    End Property

    ''' <summary>
    ''' 診断日
    ''' </summary>
    Public Property SHINDANDT() As String
        Get
            Return _SHINDANDT
        End Get
        Set(ByVal value As String)
            ' A value that is not a valid date is kept unchanged and only surfaces where a caller
            ' parses it.
            _SHINDANDT = value
        End Set
    End Property

    ''' <summary>
    ''' 転帰日
    ''' </summary>
    Public Property TENKIDT() As String
        Get
            Return _TENKIDT
        End Get
        Set(ByVal value As String)
            ' Nothing here compares this value with SHINDANDT, so a TENKIDT earlier than SHINDANDT
            ' is accepted.
            _TENKIDT = value
        End Set
    End Property

    ''' <summary>
    ''' 転帰理由
    ''' </summary>
    Public Property TENKIRIYU() As String
        Get
            Return _TENKIRIYU
        End Get
        Set(ByVal value As String)
            _TENKIRIYU = value
        End Set
    End Property


    ''' <summary>
    ''' 失禁コードICD10
    ''' </summary>
    Public Property SHIKKANICD10CD() As String
        Get
            Return _SHIKKANICD10CD
        End Get
        Set(ByVal value As String)
            ' SHIKKANICD10CD and SHIKKANCD are stored independently, so setting one never updates
            ' the other.
            _SHIKKANICD10CD = value
        End Set
    End Property

    ''' <summary>
    ''' 失禁カード
    ''' </summary>
    Public Property SHIKKANCD() As String
        Get
            Return _SHIKKANCD
        End Get
        Set(ByVal value As String)
            _SHIKKANCD = value
        End Set
    End Property

    ''' <summary>
    ''' DPCコード
    ''' </summary>
    Public Property DPCCD() As String
        Get
            Return _DPCCD
        End Get
        Set(ByVal value As String)
            ' Like every property in the class, this setter raises no change notification, so
            ' bound views do not refresh on their own.
            _DPCCD = value
        End Set
    End Property
End Class
