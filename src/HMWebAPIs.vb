Imports MySql.Data.MySqlClient
Public Class HMWebAPIs
    ''' <summary>
    ''' A code of 0 lists every location whose description contains findstr, ordered by code; any
    ''' other code fetches just that one location. Either way the result is a DataTable with the
    ''' columns hmlocacode and hmlocadesc.
    ''' </summary>
    Public Shared Function hmlocations_getdata(ByVal code As Long, ByVal findstr As String) As DataTable
        Dim xTable As New DataTable
        Dim mSql As String

        If code = 0 Then
            mSql = "select hmlocacode,hmlocadesc from hmlocations where locate(@findstr,hmlocadesc)>0 order by hmlocacode"
        Else
            mSql = "select hmlocacode,hmlocadesc from hmlocations where hmlocacode=@code"
        End If

        Using oConn As New MySqlConnection(sConnString)
            Dim oCmd As New MySqlCommand(mSql, oConn)
            ' Both parameters are added whichever query was chosen, and each query uses only one
            ' of them.
            oCmd.Parameters.AddWithValue("@findstr", findstr)
            oCmd.Parameters.AddWithValue("@code", code)
            Dim oAdapter As New MySqlDataAdapter(oCmd)
            ' Fill opens the closed connection itself and closes it again afterwards, so there is
            ' no Open call here.
            oAdapter.Fill(xTable)
        End Using
        Return xTable
    End Function

    Public Shared Function mlocations_update(ByVal code As Long, ByVal setlist As String) As String
        Dim mSql As String

        If code = 0 Then
            mSql = "insert into hmlocations set " & setlist
        Else
            mSql = "update hmlocations set " & setlist & " where hmlocacode=@code"
        End If

        Try
            Using oConn As New MySqlConnection(sConnString)
                oConn.Open()
                Dim oCmd As New MySqlCommand(mSql, oConn)
                oCmd.Parameters.AddWithValue("@code", code)
                oCmd.ExecuteNonQuery()
            End Using
        Catch ex As MySqlException
            ' A database refusal is handed back as its message text instead of thrown. An empty
            ' string means the write succeeded.
            Return ex.Message
        End Try
        Return ""
    End Function
End Class
