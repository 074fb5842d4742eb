''' <summary>Inventory lists shared by the suite's screens.</summary>
Public Module ICModule
    ''' <summary>The stock types, with stocktypecode and stocktypedesc.</summary>
    Public Function GetStockTypes() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select stocktypecode, stocktypedesc from icstocktypes order by stocktypecode")
    End Function
End Module
