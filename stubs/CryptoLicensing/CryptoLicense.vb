' Stand-in for the CryptoLicensing licence library, written for this project. It stands in for a
' licence check and a licence server, so it never reports a licence as valid: a licence it is given
' or loads is reported NotValidated, and GetLicenseFromSerial always refuses, as a server that cannot
' be reached would. No key, setting, file, registry value or date changes that.
Namespace LogicNP.CryptoLicensing

    Public Enum LicenseStorageMode
        ToFile = 0
        ToRegistry = 1
        Custom = 2
    End Enum

    <Flags()>
    Public Enum LicenseStatus
        Valid = 0
        NotValidated = 1
        ServiceUnreachable = 2
        Expired = 4
        UsageDaysExceeded = 8
        Revoked = 16
        KeyMismatch = 32
        NotChecked = 64
        Deactivated = 128
    End Enum

    Public Enum SerialValidationResult
        Success = 0
        Failed = 1
        NotChecked = 2
    End Enum

    Public Class CryptoLicense
        Implements IDisposable

        Private _status As LicenseStatus = LicenseStatus.NotValidated

        Public Sub New(ByVal code As String, ByVal validationKey As String)
        End Sub

        Public Sub New(ByVal mode As LicenseStorageMode, ByVal path As String, ByVal validationKey As String)
        End Sub

        ' A plain format check: two or more groups of letters and digits joined by dashes.
        Public Shared Function IsSerial(ByVal text As String) As Boolean
            If String.IsNullOrEmpty(text) Then Return False
            Dim groups As String() = text.Split("-"c)
            If groups.Length < 2 Then Return False
            For Each g As String In groups
                If g.Length = 0 Then Return False
                For Each c As Char In g
                    If Not ((c >= "A"c AndAlso c <= "Z"c) OrElse (c >= "a"c AndAlso c <= "z"c) OrElse (c >= "0"c AndAlso c <= "9"c)) Then Return False
                Next
            Next
            Return True
        End Function

        Public Property LicenseServiceSettingsFilePath As String = ""
        Public Property LicenseServiceURL As String = ""

        ' Never Valid.
        Public ReadOnly Property Status As LicenseStatus
            Get
                Return _status
            End Get
        End Property

        Public ReadOnly Property HasMaxUsageDays As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property MaxUsageDays As Integer
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property CurrentUsageDays As Integer
            Get
                Return 0
            End Get
        End Property

        ' There is no licence server here: the serial is always refused as if the service could not
        ' be reached.
        Public Function GetLicenseFromSerial(ByVal serial As String, ByVal userData As String) As SerialValidationResult
            _status = LicenseStatus.ServiceUnreachable
            Return SerialValidationResult.Failed
        End Function

        ' Why a status is not Valid: one sentence per flag set. Nothing for Valid.
        Public Function GetStatusException(ByVal status As LicenseStatus) As Exception
            If status = LicenseStatus.Valid Then Return Nothing
            Dim text As New List(Of String)
            For Each flag As LicenseStatus In [Enum].GetValues(GetType(LicenseStatus))
                If flag <> LicenseStatus.Valid AndAlso (status And flag) = flag Then
                    text.Add(FlagText(flag))
                End If
            Next
            If text.Count = 0 Then text.Add("The license is not valid (status " & CInt(status).ToString() & ").")
            Return New Exception(String.Join(" ", text))
        End Function

        Private Function FlagText(ByVal flag As LicenseStatus) As String
            Select Case flag
                Case LicenseStatus.NotValidated : Return "The license has not been validated."
                Case LicenseStatus.ServiceUnreachable
                    Dim url As String = LicenseServiceURL
                    If String.IsNullOrEmpty(url) Then url = "(no address set)"
                    Return "The license service cannot be reached: could not connect to " & url & "."
                Case LicenseStatus.Expired : Return "The license has expired."
                Case LicenseStatus.UsageDaysExceeded : Return "The license's usage days are exceeded."
                Case LicenseStatus.Revoked : Return "The license has been revoked."
                Case LicenseStatus.KeyMismatch : Return "The license does not match the validation key."
                Case LicenseStatus.NotChecked : Return "The license has not been checked yet."
                Case LicenseStatus.Deactivated : Return "The license has been deactivated."
            End Select
            Return ""
        End Function

        ' No stored licence is read: Status stays NotValidated.
        Public Sub Load()
        End Sub

        ' Nothing is stored.
        Public Sub Save()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
