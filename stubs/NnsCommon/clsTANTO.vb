' Stand-in for the maker's master class clsTANTO, 担当者 (staff): the index table of a company's master rows.
Imports System.Data.OracleClient

Namespace clsTANTO

    Public Class mclsTANTO
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer

        ''' <summary>Adds CD and NM of each TANTO row of company mintKAISYA to dt, in code order.</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dt As DataTable) As Boolean
            Return NnsCommon.MasterTable.Fill(mcnnMate, "SELECT CD, NM FROM TANTO WHERE KAISYA = :KAISYA ORDER BY CD", mintKAISYA, dt)
        End Function
    End Class

End Namespace
