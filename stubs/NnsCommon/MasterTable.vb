' Part of the stand-ins for the maker's master classes: the loading of a master's index table,
' shared by clsTENPO, clsSIIRE, clsTANTO, clsBUMON and clsSNAME.
Imports System.Data.OracleClient

Namespace NnsCommon

    Friend Module MasterTable

        ''' <summary>
        ''' Runs strSQL (which takes :KAISYA) and adds one row to dt per result row, copying each of
        ''' dt's columns from the result column of the same name. True when a row was added.
        ''' </summary>
        Friend Function Fill(ByVal cnn As OracleConnection, ByVal strSQL As String, ByVal intKAISYA As Integer, ByVal dt As DataTable) As Boolean
            Dim cmd As New OracleCommand With {.Connection = cnn, .CommandText = strSQL}
            cmd.Parameters.AddWithValue(":KAISYA", intKAISYA)
            Dim blnAdded As Boolean = False
            Using rdr As OracleDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    Dim row As DataRow = dt.NewRow()
                    For Each col As DataColumn In dt.Columns
                        ' PostgreSQL names the result columns in lower case.
                        row(col) = rdr(LCase(col.ColumnName))
                    Next
                    dt.Rows.Add(row)
                    blnAdded = True
                End While
            End Using
            Return blnAdded
        End Function

    End Module

End Namespace
