''' <summary>
''' Alert subclass whose GetSize override returns whatever size the caller stores in CustomSize. It
''' also carries an alert ID and an account ID, each -1 until assigned, so it can be tied back to
''' its source records.
''' </summary>
Public Class CSAlert
    Inherits TD.Eyefinder.Alerts.Alert

    Private _size As Size
    Private _alertID As Integer = -1
    Private _accountID As Integer = -1

    Public Property CustomSize() As Size
        Get
            Return _size
        End Get
        Set(ByVal value As Size)
            _size = value
        End Set
    End Property

    Protected Overrides Function GetSize() As System.Drawing.Size
        Return CustomSize
    End Function

    Public Property AlertID() As Integer
        Get
            Return _alertID
        End Get
        Set(ByVal value As Integer)
            _alertID = value
        End Set
    End Property
    Public Property AccountID() As Integer
        Get
            Return _accountID
        End Get
        Set(ByVal value As Integer)
            _accountID = value
        End Set
    End Property

End Class
