''' <summary>
''' カルテ (KARTE) の一件。j で始まるものはカルテ検索の条件
''' </summary>
Public Class KARTEModel
    ''' <summary>
    ''' The patient number keys every saved row: with KARTENO it identifies one case, and WriteKarte
    ''' copies it onto each detail row and into MST_KANJYA. Its empty default matters because Insert
    ''' writes an unset value as an empty string, not NULL.
    ''' </summary>
    Private _PTNO As String = String.Empty

    Public Property PTNO() As String
        Get
            Return _PTNO
        End Get
        Set(ByVal value As String)
            _PTNO = value
        End Set
    End Property

    ''' <summary>
    ''' InsKarte overwrites this with one more than the patient's highest stored number. For
    ''' example, stored 1 and 3 give 4, and no stored case gives 1. UpdKarte keeps it so the old
    ''' rows can be deleted and rewritten under the same number.
    ''' </summary>
    Private _KARTENO As Long = 0

    Public Property KARTENO() As Long
        Get
            Return _KARTENO
        End Get
        Set(ByVal value As Long)
            _KARTENO = value
        End Set
    End Property

    ''' <summary>
    ''' WriteKarte stores this name twice: in KARTE and in the patient row of MST_KANJYA.
    ''' </summary>
    Private _PTNAME As String = String.Empty

    Public Property PTNAME() As String
        Get
            Return _PTNAME
        End Get
        Set(ByVal value As String)
            _PTNAME = value
        End Set
    End Property

    ''' <summary>
    ''' This is text, so GetListData's range test compares it as text. Its ordering is right only
    ''' when the stored form sorts as text, such as fixed-width digit strings. GetKarteNyuinCnt and
    ''' GetKarteCnt match it exactly.
    ''' </summary>
    Private _NYUINDT As String = String.Empty

    Public Property NYUINDT() As String
        Get
            Return _NYUINDT
        End Get
        Set(ByVal value As String)
            _NYUINDT = value
        End Set
    End Property

    ''' <summary>
    ''' GetListData filters this as text in the same way. A case whose value is empty fails any
    ''' non-empty From bound, because the empty string sorts before every other text.
    ''' </summary>
    Private _TAIINDT As String = String.Empty

    Public Property TAIINDT() As String
        Get
            Return _TAIINDT
        End Get
        Set(ByVal value As String)
            _TAIINDT = value
        End Set
    End Property

    ''' <summary>
    ''' This field and the following ones up to CHILDPUGHBIL are held as plain text. Insert writes
    ''' each one unchanged into the KARTE column of the same name. The class does no checking or
    ''' conversion, so a stored value has whatever form the caller gave it.
    ''' </summary>
    Private _SHINRYOMOKUTEKI As String = String.Empty

    Public Property SHINRYOMOKUTEKI() As String
        Get
            Return _SHINRYOMOKUTEKI
        End Get
        Set(ByVal value As String)
            _SHINRYOMOKUTEKI = value
        End Set
    End Property

    Private _NYUINJININSHINSYUSU As String = String.Empty

    Public Property NYUINJININSHINSYUSU() As String
        Get
            Return _NYUINJININSHINSYUSU
        End Get
        Set(ByVal value As String)
            _NYUINJININSHINSYUSU = value
        End Set
    End Property

    Private _SYUSSEIJIWEIGHT As String = String.Empty

    Public Property SYUSSEIJIWEIGHT() As String
        Get
            Return _SYUSSEIJIWEIGHT
        End Get
        Set(ByVal value As String)
            _SYUSSEIJIWEIGHT = value
        End Set
    End Property

    Private _BUNBENJISYUKKETU As String = String.Empty

    Public Property BUNBENJISYUKKETU() As String
        Get
            Return _BUNBENJISYUKKETU
        End Get
        Set(ByVal value As String)
            _BUNBENJISYUKKETU = value
        End Set
    End Property

    Private _NYUINKEIRO As String = String.Empty

    Public Property NYUINKEIRO() As String
        Get
            Return _NYUINKEIRO
        End Get
        Set(ByVal value As String)
            _NYUINKEIRO = value
        End Set
    End Property

    Private _NYUINJIJCS As String = String.Empty

    Public Property NYUINJIJCS() As String
        Get
            Return _NYUINJIJCS
        End Get
        Set(ByVal value As String)
            _NYUINJIJCS = value
        End Set
    End Property

    Private _SUIENJYUSYODO As String = String.Empty

    Public Property SUIENJYUSYODO() As String
        Get
            Return _SUIENJYUSYODO
        End Get
        Set(ByVal value As String)
            _SUIENJYUSYODO = value
        End Set
    End Property

    Private _BURNINDEX As String = String.Empty

    Public Property BURNINDEX() As String
        Get
            Return _BURNINDEX
        End Get
        Set(ByVal value As String)
            _BURNINDEX = value
        End Set
    End Property

    Private _NYUINJIGAF As String = String.Empty

    Public Property NYUINJIGAF() As String
        Get
            Return _NYUINJIGAF
        End Get
        Set(ByVal value As String)
            _NYUINJIGAF = value
        End Set
    End Property

    Private _AGE As String = String.Empty

    Public Property AGE() As String
        Get
            Return _AGE
        End Get
        Set(ByVal value As String)
            _AGE = value
        End Set
    End Property

    Private _AGEKBN As String = String.Empty

    Public Property AGEKBN() As String
        Get
            Return _AGEKBN
        End Get
        Set(ByVal value As String)
            _AGEKBN = value
        End Set
    End Property

    Private _NYUINKIKAN As String = String.Empty

    Public Property NYUINKIKAN() As String
        Get
            Return _NYUINKIKAN
        End Get
        Set(ByVal value As String)
            _NYUINKIKAN = value
        End Set
    End Property

    Private _HASSYOMAERANKINGSCALE As String = String.Empty

    Public Property HASSYOMAERANKINGSCALE() As String
        Get
            Return _HASSYOMAERANKINGSCALE
        End Get
        Set(ByVal value As String)
            _HASSYOMAERANKINGSCALE = value
        End Set
    End Property

    Private _HAIENJYUSYO2 As String = String.Empty

    Public Property HAIENJYUSYO2() As String
        Get
            Return _HAIENJYUSYO2
        End Get
        Set(ByVal value As String)
            _HAIENJYUSYO2 = value
        End Set
    End Property

    Private _HAIENJYUSYO8 As String = String.Empty

    Public Property HAIENJYUSYO8() As String
        Get
            Return _HAIENJYUSYO8
        End Get
        Set(ByVal value As String)
            _HAIENJYUSYO8 = value
        End Set
    End Property

    Private _NOSOCCYUHASYO As String = String.Empty

    Public Property NOSOCCYUHASYO() As String
        Get
            Return _NOSOCCYUHASYO
        End Get
        Set(ByVal value As String)
            _NOSOCCYUHASYO = value
        End Set
    End Property

    Private _CHILDPUGHBIL As String = String.Empty

    Public Property CHILDPUGHBIL() As String
        Get
            Return _CHILDPUGHBIL
        End Get
        Set(ByVal value As String)
            _CHILDPUGHBIL = value
        End Set
    End Property

    Private _NENDOMDB As String = String.Empty

    Public Property NENDOMDB() As String
        Get
            Return _NENDOMDB
        End Get
        Set(ByVal value As String)
            _NENDOMDB = value
        End Set
    End Property

    ''' <summary>
    ''' WriteKarte sets none of the four insert and update stamps; it saves whatever the model
    ''' holds. UpdKarte deletes the row and inserts it again from the model, so an insert stamp the
    ''' caller did not carry over is replaced by the model's value.
    ''' </summary>
    Private _INSDT As String = String.Empty

    Public Property INSDT() As String
        Get
            Return _INSDT
        End Get
        Set(ByVal value As String)
            _INSDT = value
        End Set
    End Property

    Private _INSTIME As String = String.Empty

    Public Property INSTIME() As String
        Get
            Return _INSTIME
        End Get
        Set(ByVal value As String)
            _INSTIME = value
        End Set
    End Property

    Private _UPDDT As String = String.Empty

    Public Property UPDDT() As String
        Get
            Return _UPDDT
        End Get
        Set(ByVal value As String)
            _UPDDT = value
        End Set
    End Property

    Private _UPDTIME As String = String.Empty

    Public Property UPDTIME() As String
        Get
            Return _UPDTIME
        End Get
        Set(ByVal value As String)
            _UPDTIME = value
        End Set
    End Property

    ''' <summary>
    ''' Insert skips every property whose name starts with "j", so these conditions never reach the
    ''' table. Only GetListData reads them. An empty jPTNO becomes the pattern '%', which matches
    ''' every non-null PTNO.
    ''' </summary>
    Private _jPTNO As String = String.Empty

    Public Property jPTNO() As String
        Get
            Return _jPTNO
        End Get
        Set(ByVal value As String)
            _jPTNO = value
        End Set
    End Property

    ''' <summary>
    ''' This is matched as a substring. A LIKE wildcard typed into it works as a pattern, not as a
    ''' literal character.
    ''' </summary>
    Private _jPTNAME As String = String.Empty

    Public Property jPTNAME() As String
        Get
            Return _jPTNAME
        End Get
        Set(ByVal value As String)
            _jPTNAME = value
        End Set
    End Property

    ''' <summary>
    ''' An empty value removes this lower bound. A non-empty value keeps cases whose NYUINDT is
    ''' greater than or equal to it as text. The bound is inclusive, and the same holds for
    ''' jNYUINDTTo as an upper bound.
    ''' </summary>
    Private _jNYUINDTFrom As String = String.Empty

    Public Property jNYUINDTFrom() As String
        Get
            Return _jNYUINDTFrom
        End Get
        Set(ByVal value As String)
            _jNYUINDTFrom = value
        End Set
    End Property

    Private _jNYUINDTTo As String = String.Empty

    Public Property jNYUINDTTo() As String
        Get
            Return _jNYUINDTTo
        End Get
        Set(ByVal value As String)
            _jNYUINDTTo = value
        End Set
    End Property

    ''' <summary>
    ''' The discharge bounds work like the admission bounds. Each empty one is skipped, and each
    ''' non-empty one compares TAIINDT as text, including the limit itself.
    ''' </summary>
    Private _jTAIINDTFrom As String = String.Empty

    Public Property jTAIINDTFrom() As String
        Get
            Return _jTAIINDTFrom
        End Get
        Set(ByVal value As String)
            _jTAIINDTFrom = value
        End Set
    End Property

    Private _jTAIINDTTo As String = String.Empty

    Public Property jTAIINDTTo() As String
        Get
            Return _jTAIINDTTo
        End Get
        Set(ByVal value As String)
            _jTAIINDTTo = value
        End Set
    End Property
End Class
