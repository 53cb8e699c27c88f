' Stand-in for the maker's master class clsSYSTM, システム (system settings): a company's sales
' and purchase lock dates.
Imports System.Data.OracleClient

Namespace clsSYSTM

    Public Structure udtSYSTM
        Public mintKAISYA As Integer
        Public mintURILOCK As Integer
        Public mintSIRLOCK As Integer
    End Structure

    Public Class mclsSYSTM
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer
        Public mudtSYSTM(0) As udtSYSTM

        Public Sub subシステム_Clear_All()
            mudtSYSTM(0) = New udtSYSTM
        End Sub

        ''' <summary>Fills mintURILOCK and mintSIRLOCK of mudtSYSTM(0) for its mintKAISYA; False when the company has no row.</summary>
        Public Function fncシステム_get() As Boolean
            Dim cmd As New OracleCommand With {.Connection = mcnnMate,
                .CommandText = "SELECT URILOCK, SIRLOCK FROM SYSTM WHERE KAISYA = :KAISYA"}
            cmd.Parameters.AddWithValue(":KAISYA", mudtSYSTM(0).mintKAISYA)
            Using rdr As OracleDataReader = cmd.ExecuteReader()
                If Not rdr.Read() Then Return False
                mudtSYSTM(0).mintURILOCK = CInt(rdr("urilock"))
                mudtSYSTM(0).mintSIRLOCK = CInt(rdr("sirlock"))
            End Using
            Return True
        End Function
    End Class

End Namespace
