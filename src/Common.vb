' Lazily creates one shared SqlDatabase. Db builds it on first read from ConnectionString, which
' fetches its value once from Miridor.Common.Helper and caches it.
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports Microsoft.Practices.EnterpriseLibrary.Data.Sql

Module Common


    Dim _ConnectionString As String
    Private Property ConnectionString() As String
        Get
            If String.IsNullOrEmpty(_ConnectionString) Then
                Dim h As New Miridor.Common.Helper
                _ConnectionString = h.ConnectionString
            End If
            Return _ConnectionString
        End Get
        Set(ByVal value As String)
            _ConnectionString = value
        End Set
    End Property

    Dim _db As Database
    Public ReadOnly Property Db() As Database
        Get
            ' Once the database exists, later changes to ConnectionString no longer affect it.
            If IsNothing(_db) Then
                _db = New SqlDatabase(ConnectionString)
            End If
            Return _db
        End Get
    End Property

End Module
