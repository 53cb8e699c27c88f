' Stand-in for the maker's master class clsKMF, 顧客 (customers): a customer's name by code, and
' the code by customer card number (CCD).
Imports System.Data.OracleClient

Namespace clsKMF

    Public Structure udtKMF
        Public mlngCD As Long
    End Structure

    Public Class mclsKMF
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer
        Public mlngCd As Long
        Public mstrKmf_Name As String = ""
        Public mudtKMF(0) As udtKMF

        Public Sub sub顧客_Clear_All()
            mstrKmf_Name = ""
            mudtKMF(0) = New udtKMF
        End Sub

        ''' <summary>True with mstrKmf_Name set when customer mlngCd exists; False with "" otherwise.</summary>
        Public Function fncKmf_Check2() As Boolean
            Dim cmd As New OracleCommand With {.Connection = mcnnMate,
                .CommandText = "SELECT NM FROM KMF WHERE KAISYA = :KAISYA AND CD = :CD"}
            cmd.Parameters.AddWithValue(":KAISYA", mintKAISYA)
            cmd.Parameters.AddWithValue(":CD", mlngCd)
            Dim objNM As Object = cmd.ExecuteScalar()
            mstrKmf_Name = Convert.ToString(objNM)
            Return objNM IsNot Nothing
        End Function

        ''' <summary>Sets mudtKMF(0).mlngCD to the code of the customer with CCD lngCCD (the lowest code if several).</summary>
        Public Function fncGetByCCD(ByVal lngCCD As Long) As Boolean
            Dim cmd As New OracleCommand With {.Connection = mcnnMate,
                .CommandText = "SELECT CD FROM KMF WHERE KAISYA = :KAISYA AND CCD = :CCD ORDER BY CD LIMIT 1"}
            cmd.Parameters.AddWithValue(":KAISYA", mintKAISYA)
            cmd.Parameters.AddWithValue(":CCD", lngCCD)
            Dim objCD As Object = cmd.ExecuteScalar()
            If objCD Is Nothing Then Return False
            mudtKMF(0).mlngCD = CLng(objCD)
            Return True
        End Function
    End Class

End Namespace
