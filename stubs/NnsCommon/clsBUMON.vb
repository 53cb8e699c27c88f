' Stand-in for the maker's master class clsBUMON, 部門 (departments): the index table of a company's master rows.
Imports System.Data.OracleClient

Namespace clsBUMON

    Public Class mclsBUMON
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer

        ''' <summary>Adds CD and NM of each BUMON row of company mintKAISYA to dt, in code order.</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dt As DataTable) As Boolean
            Return NnsCommon.MasterTable.Fill(mcnnMate, "SELECT CD, NM FROM BUMON WHERE KAISYA = :KAISYA ORDER BY CD", mintKAISYA, dt)
        End Function
    End Class

End Namespace
