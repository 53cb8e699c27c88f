' Stand-in for the maker's master class clsSIIRE, 仕入先 (suppliers): the index table of a company's master rows.
Imports System.Data.OracleClient

Namespace clsSIIRE

    Public Class mclsSIIRE
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer

        ''' <summary>Adds CD and NM of each SIIRE row of company mintKAISYA to dt, in code order.</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dt As DataTable) As Boolean
            Return NnsCommon.MasterTable.Fill(mcnnMate, "SELECT CD, NM FROM SIIRE WHERE KAISYA = :KAISYA ORDER BY CD", mintKAISYA, dt)
        End Function
    End Class

End Namespace
