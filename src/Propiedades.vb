''' <summary>
''' Carries values between parts of the program as a plain set of properties, each backed by its own
''' private field and returning exactly what was last assigned. Imagen is the only property that
''' converts its value. Properties without an access modifier are Public in VB, so every property
''' here can be read and set from outside. The text properties start as Nothing, and instances share
''' no state with one another.
''' </summary>
Public Class Propiedades
    ''' <summary>
    ''' Keeps whatever text is assigned to Contraseña as-is in memory, with no checks.
    ''' </summary>
    Private _CONTRASEÑA As String
    Property Contraseña() As String
        Get
            Return _CONTRASEÑA
        End Get
        Set(ByVal Value As String)
            _CONTRASEÑA = Value
        End Set
    End Property

    Private _USUARIO As String
    Property Usuario() As String
        Get
            Return _USUARIO
        End Get
        Set(ByVal Value As String)
            _USUARIO = Value
        End Set
    End Property

    Private _CAMPO As String
    Property Campo() As String
        Get
            Return _CAMPO
        End Get
        Set(ByVal Value As String)
            _CAMPO = Value
        End Set
    End Property

    Private _CONF As String
    Property Conf() As String
        Get
            Return _CONF
        End Get
        Set(ByVal Value As String)
            _CONF = Value
        End Set
    End Property

    Private _CADENA As String
    Property Cadena() As String
        Get
            Return _CADENA
        End Get
        Set(ByVal Value As String)
            _CADENA = Value
        End Set
    End Property

    ''' <summary>
    ''' Fdesde and Fhasta are plain Strings, so nothing here checks or parses their format; callers
    ''' decide how the values are written and compared.
    ''' </summary>
    Private _FDESDE As String
    Property Fdesde() As String
        Get
            Return _FDESDE
        End Get
        Set(ByVal Value As String)
            _FDESDE = Value
        End Set
    End Property

    Private _FHASTA As String
    ''' <summary>
    ''' The explicit Public gives it the same access the other properties get by default.
    ''' </summary>
    Public Property Fhasta() As String
        Get
            Return _FHASTA
        End Get
        Set(ByVal Value As String)
            _FHASTA = Value
        End Set
    End Property

    ''' <summary>
    ''' NumeroD and NumeroN are Strings, so any leading zeros in their values are kept.
    ''' </summary>
    Private _NUMEROD As String
    Property NumeroD() As String
        Get
            Return _NUMEROD
        End Get
        Set(ByVal Value As String)
            _NUMEROD = Value
        End Set
    End Property

    Private _TIPOFAC As String
    Property TipoFac() As String
        Get
            Return _TIPOFAC
        End Get
        Set(ByVal Value As String)
            _TIPOFAC = Value
        End Set
    End Property

    Private _FILTRO As String
    Property Filtro() As String
        Get
            Return _FILTRO
        End Get
        Set(ByVal Value As String)
            _FILTRO = Value
        End Set
    End Property

    Private _CASO As String
    Property Caso() As String
        Get
            Return _CASO
        End Get
        Set(ByVal Value As String)
            _CASO = Value
        End Set
    End Property

    Private _NUMERON As String
    Property NumeroN() As String
        Get
            Return _NUMERON
        End Get
        Set(ByVal Value As String)
            _NUMERON = Value
        End Set
    End Property

    Private _MODULO As String
    Property Modulo() As String
        Get
            Return _MODULO
        End Get
        Set(ByVal Value As String)
            _MODULO = Value
        End Set
    End Property

    Private _DESCRIP As String
    Property Descrip() As String
        Get
            Return _DESCRIP
        End Get
        Set(ByVal Value As String)
            _DESCRIP = Value
        End Set
    End Property

    Private _NIVEL As String
    Property Nivel() As String
        Get
            Return _NIVEL
        End Get
        Set(ByVal Value As String)
            _NIVEL = Value
        End Set
    End Property

    Private _CODNIVEL As String
    Property CodNivel() As String
        Get
            Return _CODNIVEL
        End Get
        Set(ByVal Value As String)
            _CODNIVEL = Value
        End Set
    End Property

    Private _CODMOD As String
    Property CodMod() As String
        Get
            Return _CODMOD
        End Get
        Set(ByVal Value As String)
            _CODMOD = Value
        End Set
    End Property

    Private _RESP As String
    Property Resp() As String
        Get
            Return _RESP
        End Get
        Set(ByVal Value As String)
            _RESP = Value
        End Set
    End Property

    Private _CODPRE As String
    Property CodPre() As String
        Get
            Return _CODPRE
        End Get
        Set(ByVal Value As String)
            _CODPRE = Value
        End Set
    End Property

    Private _CODNIVAS As String
    Property CodNivAs() As String
        Get
            Return _CODNIVAS
        End Get
        Set(ByVal Value As String)
            _CODNIVAS = Value
        End Set
    End Property

    Private _CODPROD As String
    Property CodProd() As String
        Get
            Return _CODPROD
        End Get
        Set(ByVal Value As String)
            _CODPROD = Value
        End Set
    End Property

    Private _CODVEND As String
    Property CodVend() As String
        Get
            Return _CODVEND
        End Get
        Set(ByVal Value As String)
            _CODVEND = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as a Byte array even though Imagen is exposed as Object, so callers can
    ''' pass a value taken from a reader or DataRow without casting it first.
    ''' </summary>
    Private _IMAGEN As Byte()
    Property Imagen() As Object
        Get
            ' The getter returns the stored array itself, not a copy, so a change made through one
            ' reference shows in later reads.
            Return _IMAGEN
        End Get
        Set(ByVal Value As Object)
            ' CType accepts only a Byte array or Nothing; any other value, DBNull.Value included,
            ' throws InvalidCastException and leaves the previous image in place.
            _IMAGEN = CType(Value, Byte())
        End Set
    End Property

End Class
