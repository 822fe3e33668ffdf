''' <summary>The payment partner environment whose credentials CredentialsWavesDto carries.</summary>
Public Enum CredentialEnumType
    UAT
    PROD
End Enum
