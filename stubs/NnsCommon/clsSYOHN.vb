' Stand-in for the maker's master class clsSYOHN, 商品 (products by store): a product's name.
Imports System.Data.OracleClient

Namespace clsSYOHN

    Public Class mclsSYOHN
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA As Integer
        Public mintTenpo As Integer
        Public mlngCd As Long
        Public mstrSyohn_Name As String = ""

        ''' <summary>Sets mstrSyohn_Name to the name of product mlngCd of store mintTenpo; "" and False when not found.</summary>
        Public Function fncSyohn_Check() As Boolean
            Dim cmd As New OracleCommand With {.Connection = mcnnMate,
                .CommandText = "SELECT NM FROM SYOHN WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND CD = :CD"}
            cmd.Parameters.AddWithValue(":KAISYA", mintKAISYA)
            cmd.Parameters.AddWithValue(":TENPO", mintTenpo)
            cmd.Parameters.AddWithValue(":CD", mlngCd)
            Dim objNM As Object = cmd.ExecuteScalar()
            mstrSyohn_Name = Convert.ToString(objNM)
            Return objNM IsNot Nothing
        End Function
    End Class

End Namespace
