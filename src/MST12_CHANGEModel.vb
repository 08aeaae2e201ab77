''' <summary>
''' Carries thirty-five String values, twenty-six of them prefixed BUNKI_, as read-write properties
''' over private fields that start as String.Empty, so an instance begins with every value empty and
''' is filled one setter at a time. No setter validates, trims or converts, and no property is
''' computed from another. DPCCD, HOKATSUFLG, MDCCD and MDCBUNRUICD reuse names from MST11_DPCModel
''' and MST10_JYUSYO4RankinScaleModel, and CHANGEKBN, YUKODTS, YUKODTE and UPDDT appear in all
''' three. Nothing ties these classes together, though, so a caller must copy any matching value
''' itself.
''' </summary>
Public Class MST12_CHANGEModel
    ''' <summary>
    ''' Because the default is String.Empty, an instance whose DENSANNO was never assigned looks the
    ''' same as one deliberately given an empty string. No flag records which members have been set.
    ''' </summary>
    Private _DENSANNO As String = String.Empty

    Public Property DENSANNO() As String
        Get
            Return _DENSANNO
        End Get
        Set(ByVal value As String)
            _DENSANNO = value
        End Set
    End Property

    Private _DPCCD As String = String.Empty

    Public Property DPCCD() As String
        Get
            Return _DPCCD
        End Get
        Set(ByVal value As String)
            _DPCCD = value
        End Set
    End Property

    ''' <summary>
    ''' HOKATSUFLG here and HOKATSUFLG in MST11_DPCModel are separate fields on separate objects, so
    ''' changing one instance never changes the other.
    ''' </summary>
    Private _HOKATSUFLG As String = String.Empty

    Public Property HOKATSUFLG() As String
        Get
            Return _HOKATSUFLG
        End Get
        Set(ByVal value As String)
            _HOKATSUFLG = value
        End Set
    End Property

    Private _MDCCD As String = String.Empty

    Public Property MDCCD() As String
        Get
            Return _MDCCD
        End Get
        Set(ByVal value As String)
            _MDCCD = value
        End Set
    End Property

    Private _MDCBUNRUICD As String = String.Empty

    Public Property MDCBUNRUICD() As String
        Get
            Return _MDCBUNRUICD
        End Get
        Set(ByVal value As String)
            _MDCBUNRUICD = value
        End Set
    End Property

    ''' <summary>
    ''' The BUNKI_ prefix groups these properties only by name. They all sit flat on the class, with
    ''' no nested type, so each one is assigned and read on its own.
    ''' </summary>
    Private _BUNKI_NYUINMOKUTEKI As String = String.Empty

    Public Property BUNKI_NYUINMOKUTEKI() As String
        Get
            Return _BUNKI_NYUINMOKUTEKI
        End Get
        Set(ByVal value As String)
            _BUNKI_NYUINMOKUTEKI = value
        End Set
    End Property

    ''' <summary>
    ''' The eight BUNKI_NENREITOU_ properties are held as strings, so no range or type is enforced
    ''' here. An empty string is what any of them returns if it was never set.
    ''' </summary>
    Private _BUNKI_NENREITOU_NENREI As String = String.Empty

    Public Property BUNKI_NENREITOU_NENREI() As String
        Get
            Return _BUNKI_NENREITOU_NENREI
        End Get
        Set(ByVal value As String)
            _BUNKI_NENREITOU_NENREI = value
        End Set
    End Property

    Private _BUNKI_NENREITOU_GETSUREI As String = String.Empty

    Public Property BUNKI_NENREITOU_GETSUREI() As String
        Get
            Return _BUNKI_NENREITOU_GETSUREI
        End Get
        Set(ByVal value As String)
            _BUNKI_NENREITOU_GETSUREI = value
        End Set
    End Property

    Private _BUNKI_NENREITOU_WEIGHT As String = String.Empty

    Public Property BUNKI_NENREITOU_WEIGHT() As String
        Get
            Return _BUNKI_NENREITOU_WEIGHT
        End Get
        Set(ByVal value As String)
            _BUNKI_NENREITOU_WEIGHT = value
        End Set
    End Property

    ''' <summary>
    ''' BUNKI_NENREITOU_JCS and BUNKI_JYUSYOJCS are two distinct properties, so setting one leaves
    ''' the other untouched, and a caller that needs both must assign both.
    ''' </summary>
    Private _BUNKI_NENREITOU_JCS As String = String.Empty

    Public Property BUNKI_NENREITOU_JCS() As String
        Get
            Return _BUNKI_NENREITOU_JCS
        End Get
        Set(ByVal value As String)
            _BUNKI_NENREITOU_JCS = value
        End Set
    End Property

    Private _BUNKI_NENREITOU_BURNIX As String = String.Empty

    Public Property BUNKI_NENREITOU_BURNIX() As String
        Get
            Return _BUNKI_NENREITOU_BURNIX
        End Get
        Set(ByVal value As String)
            _BUNKI_NENREITOU_BURNIX = value
        End Set
    End Property

    ''' <summary>
    ''' BUNKI_NENREITOU_GAF is a String, while MST_GAFModel.GAF is an Integer. Moving a value from
    ''' one to the other needs a conversion, and an empty string makes Integer.Parse throw a
    ''' FormatException.
    ''' </summary>
    Private _BUNKI_NENREITOU_GAF As String = String.Empty

    Public Property BUNKI_NENREITOU_GAF() As String
        Get
            Return _BUNKI_NENREITOU_GAF
        End Get
        Set(ByVal value As String)
            _BUNKI_NENREITOU_GAF = value
        End Set
    End Property

    Private _BUNKI_NENREITOU_NINSHINSYUSU As String = String.Empty

    Public Property BUNKI_NENREITOU_NINSHINSYUSU() As String
        Get
            Return _BUNKI_NENREITOU_NINSHINSYUSU
        End Get
        Set(ByVal value As String)
            _BUNKI_NENREITOU_NINSHINSYUSU = value
        End Set
    End Property

    Private _BUNKI_NENREITOU_BUNBENJISYUKKETU As String = String.Empty

    Public Property BUNKI_NENREITOU_BUNBENJISYUKKETU() As String
        Get
            Return _BUNKI_NENREITOU_BUNBENJISYUKKETU
        End Get
        Set(ByVal value As String)
            _BUNKI_NENREITOU_BUNBENJISYUKKETU = value
        End Set
    End Property

    Private _BUNKI_OPE As String = String.Empty

    Public Property BUNKI_OPE() As String
        Get
            Return _BUNKI_OPE
        End Get
        Set(ByVal value As String)
            _BUNKI_OPE = value
        End Set
    End Property

    ''' <summary>
    ''' BUNKI_DISPOSE1 and BUNKI_DISPOSE2 are two fixed slots, like the numbered names in
    ''' MST11_DPCModel, so a third would need a new field and property.
    ''' </summary>
    Private _BUNKI_DISPOSE1 As String = String.Empty

    Public Property BUNKI_DISPOSE1() As String
        Get
            Return _BUNKI_DISPOSE1
        End Get
        Set(ByVal value As String)
            _BUNKI_DISPOSE1 = value
        End Set
    End Property

    Private _BUNKI_DISPOSE2 As String = String.Empty

    Public Property BUNKI_DISPOSE2() As String
        Get
            Return _BUNKI_DISPOSE2
        End Get
        Set(ByVal value As String)
            _BUNKI_DISPOSE2 = value
        End Set
    End Property

    Private _BUNKI_FUKUSYOBYO As String = String.Empty

    Public Property BUNKI_FUKUSYOBYO() As String
        Get
            Return _BUNKI_FUKUSYOBYO
        End Get
        Set(ByVal value As String)
            _BUNKI_FUKUSYOBYO = value
        End Set
    End Property

    ''' <summary>
    ''' BUNKI_JYUSYONENREI and BUNKI_NENREITOU_NENREI are separate properties, and the class keeps
    ''' no rule that they agree.
    ''' </summary>
    Private _BUNKI_JYUSYONENREI As String = String.Empty

    Public Property BUNKI_JYUSYONENREI() As String
        Get
            Return _BUNKI_JYUSYONENREI
        End Get
        Set(ByVal value As String)
            _BUNKI_JYUSYONENREI = value
        End Set
    End Property

    Private _BUNKI_JYUSYOJCS As String = String.Empty

    Public Property BUNKI_JYUSYOJCS() As String
        Get
            Return _BUNKI_JYUSYOJCS
        End Get
        Set(ByVal value As String)
            _BUNKI_JYUSYOJCS = value
        End Set
    End Property

    Private _BUNKI_ICHIRYOSOKU As String = String.Empty

    Public Property BUNKI_ICHIRYOSOKU() As String
        Get
            Return _BUNKI_ICHIRYOSOKU
        End Get
        Set(ByVal value As String)
            _BUNKI_ICHIRYOSOKU = value
        End Set
    End Property

    Private _BUNKI_OPEKAISU As String = String.Empty

    Public Property BUNKI_OPEKAISU() As String
        Get
            Return _BUNKI_OPEKAISU
        End Get
        Set(ByVal value As String)
            _BUNKI_OPEKAISU = value
        End Set
    End Property

    Private _BUNKI_KATARYOGAN As String = String.Empty

    Public Property BUNKI_KATARYOGAN() As String
        Get
            Return _BUNKI_KATARYOGAN
        End Get
        Set(ByVal value As String)
            _BUNKI_KATARYOGAN = value
        End Set
    End Property

    Private _BUNKI_KATARYOGAWA As String = String.Empty

    Public Property BUNKI_KATARYOGAWA() As String
        Get
            Return _BUNKI_KATARYOGAWA
        End Get
        Set(ByVal value As String)
            _BUNKI_KATARYOGAWA = value
        End Set
    End Property

    Private _BUNKI_RIHA As String = String.Empty

    Public Property BUNKI_RIHA() As String
        Get
            Return _BUNKI_RIHA
        End Get
        Set(ByVal value As String)
            _BUNKI_RIHA = value
        End Set
    End Property

    Private _BUNKI_SUIEN As String = String.Empty

    Public Property BUNKI_SUIEN() As String
        Get
            Return _BUNKI_SUIEN
        End Get
        Set(ByVal value As String)
            _BUNKI_SUIEN = value
        End Set
    End Property

    ''' <summary>
    ''' BUNKI_RANKINSCALE, BUNKI_ADROP and BUNKI_CHILDPUGH share name parts with
    ''' MST10_JYUSYO4RankinScaleModel, MST_HaienADROPModel and MST_ChildPughModel. They hold plain
    ''' strings, though, and no reference to those classes.
    ''' </summary>
    Private _BUNKI_RANKINSCALE As String = String.Empty

    Public Property BUNKI_RANKINSCALE() As String
        Get
            Return _BUNKI_RANKINSCALE
        End Get
        Set(ByVal value As String)
            _BUNKI_RANKINSCALE = value
        End Set
    End Property

    Private _BUNKI_ADROP As String = String.Empty

    Public Property BUNKI_ADROP() As String
        Get
            Return _BUNKI_ADROP
        End Get
        Set(ByVal value As String)
            _BUNKI_ADROP = value
        End Set
    End Property

    Private _BUNKI_TENIN As String = String.Empty

    Public Property BUNKI_TENIN() As String
        Get
            Return _BUNKI_TENIN
        End Get
        Set(ByVal value As String)
            _BUNKI_TENIN = value
        End Set
    End Property

    Private _BUNKI_NOSOCCYUHASSYO As String = String.Empty

    Public Property BUNKI_NOSOCCYUHASSYO() As String
        Get
            Return _BUNKI_NOSOCCYUHASSYO
        End Get
        Set(ByVal value As String)
            _BUNKI_NOSOCCYUHASSYO = value
        End Set
    End Property

    ''' <summary>
    ''' BUNKI_CHILDPUGH is a String while MST_ChildPughModel.CHILDPUGHSCORE is an Integer, so
    ''' copying between them requires parsing. The unassigned defaults also differ: 0 there,
    ''' String.Empty here.
    ''' </summary>
    Private _BUNKI_CHILDPUGH As String = String.Empty

    Public Property BUNKI_CHILDPUGH() As String
        Get
            Return _BUNKI_CHILDPUGH
        End Get
        Set(ByVal value As String)
            _BUNKI_CHILDPUGH = value
        End Set
    End Property

    ''' <summary>
    ''' CHANGEKBN, YUKODTS, YUKODTE and UPDDT appear here as in MST10_JYUSYO4RankinScaleModel and
    ''' MST11_DPCModel and are treated the same way: plain strings with no format or ordering
    ''' enforced.
    ''' </summary>
    Private _CHANGEKBN As String = String.Empty

    Public Property CHANGEKBN() As String
        Get
            Return _CHANGEKBN
        End Get
        Set(ByVal value As String)
            _CHANGEKBN = value
        End Set
    End Property

    Private _YUKODTS As String = String.Empty

    Public Property YUKODTS() As String
        Get
            Return _YUKODTS
        End Get
        Set(ByVal value As String)
            _YUKODTS = value
        End Set
    End Property

    Private _YUKODTE As String = String.Empty

    Public Property YUKODTE() As String
        Get
            Return _YUKODTE
        End Get
        Set(ByVal value As String)
            _YUKODTE = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing in the class updates UPDDT when another value changes, so a caller that changes a
    ''' row has to assign it explicitly.
    ''' </summary>
    Private _UPDDT As String = String.Empty

    Public Property UPDDT() As String
        Get
            Return _UPDDT
        End Get
        Set(ByVal value As String)
            _UPDDT = value
        End Set
    End Property
End Class
