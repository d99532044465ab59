''' <summary>
''' Stores two address-and-port pairs, localIP with localPORT and fremdIP with fremdPORT. The
''' constructor fills all four together, and the properties later read or replace single values
''' without changing them.
''' </summary>
Public Class class_werte_connect

    Private _localIP As String
    Private _localPORT As Integer
    Private _fremdIP As String
    Private _fremdPORT As Integer


    ''' <summary>
    ''' The parameters are untyped and are converted on assignment. localPORTI and fremdPORTI
    ''' must therefore convert to Integer.
    ''' </summary>
    Public Sub New(ByVal localIPI, ByVal localPORTI, ByVal fremdIPI, ByVal fremdPORTI)
        _localIP = localIPI
        ' A fractional argument is rounded to even here, so 8080.5 becomes 8080, while text that
        ' isn't numeric throws InvalidCastException.
        _localPORT = localPORTI
        _fremdIP = fremdIPI
        _fremdPORT = fremdPORTI
    End Sub

    Public Property localIP As String
        Get
            Return _localIP
        End Get
        Set(ByVal value As String)
            _localIP = value
        End Set

    End Property

    Public Property localPORT As Integer
        Get
            Return _localPORT
        End Get
        Set(ByVal value As Integer)
            _localPORT = value
        End Set
    End Property

    Public Property fremdIP As String
        Get
            Return _fremdIP
        End Get
        Set(ByVal value As String)
            _fremdIP = value
        End Set
    End Property
    ''' <summary>
    ''' As with localPORT, no range check is made, so negative values or values above 65535 are kept
    ''' as given.
    ''' </summary>
    Public Property fremdPORT As Integer
        Get
            Return _fremdPORT

        End Get
        Set(ByVal value As Integer)
            _fremdPORT = value
        End Set
    End Property
End Class
