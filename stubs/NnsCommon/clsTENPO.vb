' Stand-in for the maker's master class clsTENPO, 店舗 (stores): the index table of a company's master rows.
Imports System.Data.OracleClient

Namespace clsTENPO

    Public Class mclsTENPO
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer

        ''' <summary>Adds CD and NM of each TENPO row of company mintKAISYA to dt, in code order.</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dt As DataTable) As Boolean
            Return NnsCommon.MasterTable.Fill(mcnnMate, "SELECT CD, NM FROM TENPO WHERE KAISYA = :KAISYA ORDER BY CD", mintKAISYA, dt)
        End Function
    End Class

End Namespace
