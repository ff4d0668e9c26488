' Adds to PromPeriod the PromPeriodType structure, which holds one String field per PromPeriod
' column. AddPromPeriod and EditPromPeriod read it to build their statements, so dates and the
' four accumulation settings travel as text.
Partial Public Class PromPeriod
    Inherits Database

#Region " Enumerations "

#End Region

#Region " Variables & Properties "

#End Region

#Region " Constructor & Destructor "

#End Region

#Region " Methods "

    Public Structure PromPeriodType
        Public PeriodID As String
        Public PeriodDesc As String
        Public StartDate As String
        Public EndDate As String
        Public AccPointPromByItem As String
        Public AccPointPromByGroup As String
        Public AccPurPromByItem As String
        Public AccPurPromByGroup As String
    End Structure

#End Region

End Class
