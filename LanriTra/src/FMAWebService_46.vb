''' <summary>
''' The part of the FMA web service's reference (FMAWebService_46) that the worksheet organiser's
''' filters use: the data types of a data item. The values are the codes the data items carry in
''' their DataType (ucWSODataSets.DataTypes: 6 currency, 7 date, 14 decimal), so the two compare.
''' </summary>
Namespace FMAWebService_46

    Public Enum DataItemDataTypes
        Currency = 6
        DateTime = 7
        Numeric = 14
    End Enum

End Namespace
