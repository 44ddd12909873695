Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' Carries the lines posted for one save. The list starts empty rather than Nothing, and
    ''' SaveDeptWiseIssue numbers the lines in list order.
    ''' </summary>
    Public Class DeptWiseIssueDto
        Public Property DeptWiseIssue As New List(Of DeptWiseIssueItemList)
    End Class

    ''' <summary>One line of a department issue: the batch it comes from and what is issued.</summary>
    Public Class DeptWiseIssueItemList
        Public Property ImcOuCode As String
        Public Property Itcode As String
        Public Property AltItcode As String
        Public Property Doctype As String
        Public Property Docno As String
        ''' <summary>
        ''' Together with Doctype and Docno, this identifies the item_stock batch row in the issuing
        ''' outlet that the line draws from.
        ''' </summary>
        Public Property ItcSlno As Integer
        Public Property Breakable As String
        ''' <summary>
        ''' The number of loose units in one whole unit. At 0, whole units are never opened to cover
        ''' loose stock.
        ''' </summary>
        Public Property BreakQty As Decimal
        Public Property MrpType As String
        Public Property PhyQty As Decimal
        ''' <summary>
        ''' PhyQty is counted in whole units and LooseQty in loose units. Both are taken from the
        ''' batch on save.
        ''' </summary>
        Public Property LooseQty As Decimal
        Public Property ItnStrip As Decimal
        Public Property ItnPack As Decimal
        Public Property QOH As Decimal
        Public Property QOHLoose As Decimal
        Public Property ItnMrp As Decimal
        Public Property McCode As String
        Public Property TxCode As String
        Public Property ItcBatchNo As String
        Public Property ItAmount As Decimal
    End Class
End Namespace
