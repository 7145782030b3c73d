' Reads EDriveStudio.lic from the current directory with Portable.Licensing, copies its type,
' expiry, quantity and customer into properties, and checks it against a public key taken from the
' resources. LoadLicFile must run before the other methods because it sets publicKey, which
' ValidateLicense needs. It fills Attributes only when validation returns the exact success text.
' ValidateLicenseAttibute then looks up product features in Attributes. A missing file, or an
' error while opening or parsing, is reported through ErrorTxt with Valid set to False.
Imports System.IO
Imports Portable.Licensing
Imports Portable.Licensing.Validation

Public Class License
    Private publicKey As String
    Private ULicense As Portable.Licensing.License

    Public Property Type As String
    Public Property Expiration As Date
    Public Property Quantity As Integer
    Public Property Name As String
    Public Property EMail As String
    Public Property ErrorTxt As String
    Public Property Valid As Boolean
    Public Property Attributes As System.Collections.Generic.Dictionary(Of String, String)

    Public Sub LoadLicFile()
        Dim path As String
        Dim fInStream As System.IO.Stream = Nothing

        path = My.Computer.FileSystem.CurrentDirectory & "\EDriveStudio.lic"
        publicKey = My.Resources.Resource1.PK
        If (File.Exists(path)) Then
            Try
                fInStream = File.Open(path, FileMode.Open)

                If fInStream IsNot Nothing Then

                    ULicense = Portable.Licensing.License.Load(fInStream)
                    Type = ULicense.Type.ToString
                    Expiration = ULicense.Expiration
                    Quantity = ULicense.Quantity
                    Name = ULicense.Customer.Name
                    EMail = ULicense.Customer.Email
                    ErrorTxt = ValidateLicense(ULicense).ToString
                    ' A failed check returns messages ending in vbCrLf, so they never equal this
                    ' string, and Attributes stays unset for that license.
                    If ErrorTxt = "License is Valid" Then
                        Valid = True
                        Attributes = ULicense.ProductFeatures.GetAll()
                    End If
                End If
            Catch ex As Exception
                Valid = False
                ErrorTxt = ex.Message
            Finally
                If fInStream IsNot Nothing Then fInStream.Close()
            End Try
        Else
            ErrorTxt = "License-File not found"
            Valid = False
        End If

    End Sub

    Private Function ValidateLicense(license As Portable.Licensing.License) As String

        Dim output As String = "License is Valid"

        ' The expiry date is checked only for trial licenses, while the signature is checked for
        ' every license against publicKey.
        Dim failures As List(Of IValidationFailure) = license.Validate().
            ExpirationDate().
            When(Function(lic) lic.Type = LicenseType.Trial).
            And().
            Signature(publicKey).
            AssertValidLicense().
            ToList()

        If failures.Any() Then
            ' Clearing the success text makes the result only the failure messages, each followed
            ' by CR LF.
            output = ""
            For Each failure As IValidationFailure In failures
                output += failure.Message + vbCrLf
            Next
        End If

        Return output
    End Function

    ''' <summary>
    ''' This returns True only when a validated license lists the feature with the value "Yes"; no
    ''' loaded attributes, a missing key or any other value gives False.
    ''' </summary>
    Public Function ValidateLicenseAttibute(Attribute As String) As Boolean

        If (Not Attributes Is Nothing) Then
            If Attributes.ContainsKey(Attribute) Then
                If Attributes.Item(Attribute) = "Yes" Then
                    ValidateLicenseAttibute = True
                Else
                    ValidateLicenseAttibute = False
                End If
            Else
                ValidateLicenseAttibute = False
            End If
        Else
            ValidateLicenseAttibute = False
        End If

    End Function

End Class
