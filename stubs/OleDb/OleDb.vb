' Stand-in for System.Data.OleDb with the Access database engine behind it (the engine cannot be had
' here, and Mono's own OleDb types end the process from their finalizers). A connection opens only
' when its Data Source is a workbook that ClosedXML can read.
Imports System.Data.Common
Imports System.IO

Namespace Global.System.Data.OleDb

    Public Class OleDbException
        Inherits DbException
        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Private ReadOnly dataSource As String
        Public ReadOnly Property State As ConnectionState

        Public Sub New(connectionString As String)
            For Each part In connectionString.Split(";"c)
                If part.Trim().StartsWith("Data Source=", StringComparison.OrdinalIgnoreCase) Then
                    dataSource = part.Substring(part.IndexOf("="c) + 1).Trim()
                End If
            Next
        End Sub

        Public Sub Open()
            If Not File.Exists(dataSource) Then
                Throw New OleDbException("'" & dataSource & "' could not be found.", Nothing)
            End If
            Try
                Using stream = File.OpenRead(dataSource), book = New ClosedXML.Excel.XLWorkbook(stream)
                End Using
            Catch ex As Exception
                Throw New OleDbException("External table is not in the expected format.", ex)
            End Try
            _State = ConnectionState.Open
        End Sub

        Public Sub Close()
            _State = ConnectionState.Closed
        End Sub

        Public Sub Dispose()
            Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection

        Public Sub Dispose()
            Connection = Nothing
        End Sub
    End Class

    Public Class OleDbDataReader
    End Class

End Namespace
