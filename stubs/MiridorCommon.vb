' Stand-in for the maker's shared library Miridor.Common, which is not to be had here: only the members
' that DordeRex.Windows calls, over the tables and procedures of stubs/schema.sql.
Imports System.Configuration
Imports Microsoft.Practices.EnterpriseLibrary.Data

Namespace Miridor.Common

    Public Class Helper
        ''' <summary>
        ''' The connection string named "Miridor" in the host program's configuration file.
        ''' </summary>
        Public ReadOnly Property ConnectionString() As String
            Get
                Return ConfigurationManager.ConnectionStrings("Miridor").ConnectionString
            End Get
        End Property
    End Class

End Namespace

Namespace Miridor.Common.DBInteraction

    ''' <summary>
    ''' One value per user, section and name, kept in the table UserParam.
    ''' </summary>
    Public Class UserParamHelper
        Public Shared Function GetParam(Of T)(ByVal db As Database, ByVal user As String, ByVal section As String, ByVal name As String, ByVal defaultValue As T) As T
            Dim rows = db.ExecuteDataSet("UserParamGet", user, section, name).Tables(0).Rows
            If rows.Count = 0 Then
                Return defaultValue
            End If
            Return CType(Convert.ChangeType(rows(0)("Value"), GetType(T)), T)
        End Function

        Public Shared Sub SetParam(ByVal db As Database, ByVal user As String, ByVal section As String, ByVal name As String, ByVal value As String)
            db.ExecuteDataSet("UserParamSet", user, section, name, value)
        End Sub
    End Class

End Namespace

Namespace Miridor.Common.Library

    Public Class CommonInfoIntradoc
        ''' <summary>
        ''' The text of the message stored in the table TopMessage for these keys and language, or an empty
        ''' string when there is none.
        ''' </summary>
        Public Shared Function TopMessageV2(ByVal db As Database, ByVal section As String, ByVal code As String, ByVal subject As String, ByVal lg As String, ByVal complement As String, ByVal application As String) As String
            Dim rows = db.ExecuteDataSet("TopMessageGetV2", section, code, subject, lg, complement, application).Tables(0).Rows
            If rows.Count = 0 Then
                Return String.Empty
            End If
            Return CStr(rows(0)("Message"))
        End Function
    End Class

End Namespace
