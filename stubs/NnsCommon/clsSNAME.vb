' Stand-in for the maker's master class clsSNAME, 名称 (names by main and sub code): the index
' table of a company's names.
Imports System.Data.OracleClient

Namespace clsSNAME

    Public Class mclsSNAME
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer

        ''' <summary>Adds MAIN, SUB and NM of each SNAME row of company mintKAISYA to dt, in MAIN, SUB order.</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal dt As DataTable) As Boolean
            Return NnsCommon.MasterTable.Fill(mcnnMate, "SELECT MAIN, SUB, NM FROM SNAME WHERE KAISYA = :KAISYA ORDER BY MAIN, SUB", mintKAISYA, dt)
        End Function
    End Class

End Namespace
