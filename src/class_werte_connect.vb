Public Class class_werte_connect

    Private _localIP As Integer
    Private _localPORT As String
    Private _fremdIP As Integer
    Private _fremdPORT As String


    ''' <summary>
    ''' The parameters are untyped and are converted on assignment. localIPI and fremdIPI must
    ''' therefore convert to Integer.
    ''' </summary>
    Public Sub New(ByVal localIPI, ByVal localPORTI, ByVal fremdIPI, ByVal fremdPORTI)
        _localIP = localIPI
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

    Public Property fremdIP As Integer
        Get
            Return _fremdIP
        End Get
        Set(ByVal value As Integer)
            _fremdIP = value
        End Set
    End Property
    Public Property fremdPORT As Integer
        Get
            Return _fremdPORT

        End Get
        Set(ByVal value As Integer)
            _fremdPORT = value
        End Set
    End Property
End Class
