''' <summary>
''' Holds one record of eight values as a mutable data object. Each private field backs one public
''' read/write property whose getter returns the field and whose setter overwrites it without
''' checks. A new instance starts with the six text fields as String.Empty and KARTENO and SEQNO as
''' zero, so every property can be read before it is set.
''' </summary>
Public Class KARTE_SYOCHIModel
    Private _PTNO As String = String.Empty                          '患者番号
    ''' <summary>
    ''' Long, so numbers above the Integer range fit. Zero doubles as the unset value.
    ''' </summary>
    Private _KARTENO As Long = 0                                    'カルテＮＯ
    Private _SYOCHIKBN As String = String.Empty                     '処置区分
    Private _SEQNO As Long = 0                                      'シーケンスＮＯ
    Private _SYOCHICD As String = String.Empty                      '処置コード
    Private _SYOCHINAME As String = String.Empty                    '処置名
    Private _SHIKKANCDICD10 As String = String.Empty                '失禁コード（ICD10）
    Private _SHIKKANCDALL As String = String.Empty                  '失禁コード

    ''' <summary>
    ''' 患者番号
    ''' </summary>
    Public Property PTNO() As String
        Get
            Return _PTNO
        End Get
        Set(ByVal value As String)
            ' Setters store the value as given, so assigning Nothing replaces the String.Empty
            ' default with Nothing.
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
            _KARTENO = value
        End Set
    End Property

    ''' <summary>
    ''' 処置区分
    ''' </summary>
    Public Property SYOCHIKBN() As String
        Get
            Return _SYOCHIKBN
        End Get
        Set(ByVal value As String)
            _SYOCHIKBN = value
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
            ' Any Long is accepted, and no uniqueness across instances is checked.
            _SEQNO = value
        End Set
    End Property

    ''' <summary>
    ''' 処置コード
    ''' </summary>
    Public Property SYOCHICD() As String
        Get
            Return _SYOCHICD
        End Get
        Set(ByVal value As String)
            _SYOCHICD = value
        End Set
    End Property

    ''' <summary>
    ''' 処置名
    ''' </summary>
    Public Property SYOCHINAME() As String
        Get
            Return _SYOCHINAME
        End Get
        Set(ByVal value As String)
            _SYOCHINAME = value
        End Set
    End Property

    ''' <summary>
    ''' 失禁コード（ICD10）
    ''' </summary>
    Public Property SHIKKANCDICD10() As String
        Get
            Return _SHIKKANCDICD10
        End Get
        Set(ByVal value As String)
            _SHIKKANCDICD10 = value
        End Set
    End Property

    ''' <summary>
    ''' 失禁コード
    ''' </summary>
    Public Property SHIKKANCDALL() As String
        Get
            Return _SHIKKANCDALL
        End Get
        Set(ByVal value As String)
            ' SHIKKANCDICD10 and SHIKKANCDALL are separate fields, so writing one leaves the other
            ' unchanged and keeping them consistent is up to the caller.
            _SHIKKANCDALL = value
        End Set
    End Property
End Class
