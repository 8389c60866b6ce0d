Namespace Cylaza.Sysatro.CAS.Core
    Public Class PrescriptionBLL
        ''' <summary>
        ''' Returns one consultation's infusions in INF_SLNO order, or an empty table for an unknown
        ''' key.
        ''' </summary>
        Public Function LoadERInfusions(ByVal opnKey As Integer) As DataTable
            Return DBHelper.GetDataTable("SELECT ORDERDATE, ORDERTIME, FLUIDNAME, INFTIME, ADDITIVES, ORDEREDDRNAME, STARTTIME, ENDTIME, GIVENBY, CHECKEDBY FROM ER_INFUSION WHERE OPN_KEY = @opn ORDER BY INF_SLNO", "opn", opnKey)
        End Function

        ''' <summary>
        ''' Returns medications in EDITTIME order, selected by consultation key only.
        ''' </summary>
        Public Function LoadERMedications(ByVal opnKey As Integer) As DataTable
            Return DBHelper.GetDataTable("SELECT EDITTIME, FULLMEDICINENAME, DOSAGE, UOM, ROUTE, ORDEREDDOC, CHECKEDBY, GIVENBY, GIVENTIME FROM ER_MEDICATION WHERE OPN_KEY = @opn ORDER BY EDITTIME", "opn", opnKey)
        End Function
    End Class
End Namespace
