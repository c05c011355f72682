' Stand-in for QlmLicenseLib, the licence server and its client library, which cannot be had
' here. It ALWAYS refuses: activation fails, no key is ever valid and the status is neither
' Trial nor Registered, so FrmInizio stops at "Chiave di licenza non valida!".
Namespace Global.QlmLicenseLib

    Public Enum ELicenseStatus
        eLicenseStatusTrial = 1
        eLicenseStatusTrialExpired = 2
        eLicenseStatusRegistered = 4
    End Enum

    Public Enum EStoreKeysTo
        eStoreKeysToAuto
    End Enum

    <Flags()> Public Enum EStoreKeysOptions
        eStoreKeyPublicOrPrivate = 1
        eStoreKeySubKey = 2
    End Enum

    Public Enum ReturnStatus
        rsOK
        rsError
    End Enum

    Public Interface ILicenseInfo
        Property Status() As ReturnStatus
        Property ComputerKey() As String
    End Interface

    Public Class LicenseInfo
        Implements ILicenseInfo
        Private _status As ReturnStatus = ReturnStatus.rsError
        Private _computerKey As String = ""

        Public Property Status() As ReturnStatus Implements ILicenseInfo.Status
            Get
                Return _status
            End Get
            Set(ByVal value As ReturnStatus)
                _status = value
            End Set
        End Property

        Public Property ComputerKey() As String Implements ILicenseInfo.ComputerKey
            Get
                Return _computerKey
            End Get
            Set(ByVal value As String)
                _computerKey = value
            End Set
        End Property
    End Class

    Public Class QlmLicense
        Private _activationKey As String = ""
        Private _computerKey As String = ""

        Public Property PublicKey As String
        Public Property CommunicationEncryptionKey As String
        Public Property StoreKeysLocation As EStoreKeysTo
        Public Property StoreKeysOptions As EStoreKeysOptions

        Public Sub DefineProduct(ByVal productID As Integer, ByVal productName As String, ByVal majorVersion As Integer, ByVal minorVersion As Integer, ByVal encryptionKey As String, ByVal guid As String)
        End Sub

        ''' <summary>
        ''' There is no licence server: every activation is refused.
        ''' </summary>
        Public Function ActivateLicense(ByVal webServiceUrl As String, ByVal activationKey As String, ByVal computerID As String, ByVal computerName As String, ByVal qlmVersion As String, ByVal userData1 As String, ByRef response As String) As String
            response = "Attivazione rifiutata: nessun server di licenze disponibile."
            Return response
        End Function

        Public Function ParseResults(ByVal licenseServerResponse As String, ByRef licenseInfo As ILicenseInfo, ByRef message As String) As Boolean
            licenseInfo.Status = ReturnStatus.rsError
            message = licenseServerResponse
            Return False
        End Function

        Public Sub ReadKeys(ByRef activationKey As String, ByRef computerKey As String)
            activationKey = _activationKey
            computerKey = _computerKey
        End Sub

        ''' <summary>
        ''' Keys are kept only in this object's two fields, so nothing is written where
        ''' StoreKeysLocation and StoreKeysOptions point and the keys are gone with the object,
        ''' whereas QlmLicenseLib saves them to that store for ReadKeys to find on a later run.
        ''' </summary>
        Public Sub StoreKeys(ByVal activationKey As String, ByVal computerKey As String)
            _activationKey = activationKey
            _computerKey = computerKey
        End Sub

        Public Sub DeleteKeys()
            _activationKey = ""
            _computerKey = ""
        End Sub

        Public Function ValidateMachineLicenseEx(ByVal activationKey As String, ByVal computerKey As String, ByVal computerID As String, ByRef message As String) As String
            message = "Chiave di licenza non valida."
            Return message
        End Function

        ''' <summary>
        ''' No licence is ever valid, so the status carries no flag at all.
        ''' </summary>
        Public Function GetStatus() As Integer
            Return 0
        End Function

        Public ReadOnly Property DaysLeft() As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

End Namespace
